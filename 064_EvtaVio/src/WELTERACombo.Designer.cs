namespace EvtaVio
{
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Data;
    using System.Diagnostics;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;

    [DesignerGenerated, DefaultEvent("SelectedValueChanged")]
    public class WELTERACombo : ComboBox
    {
        private string _DisplayMamber;
        private DataTable _NewDataSource;
        private string[] _Rows;
        private string _DisplaySeperator;
        private bool _ExactMatch;
        private bool _DontRun;
        private bool _SupressKeys;
        private IContainer components;

        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && (this.components != null))
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new Container();
        }

        protected override void OnDataSourceChanged(EventArgs e)
        {
            if (!this._DontRun)
            {
                base.OnDataSourceChanged(e);
                try
                {
                    if (base.DataSource != null)
                    {
                        if (!(base.DataSource is DataTable))
                        {
                            throw new Exception("The WELTERA Combo will only support multi-columns comming from a DataTable!");
                        }
                        DataTable objStartSource = new DataTable();
                        int iOne = 0;
                        int[] lMax = new int[1];
                        Font objSmaller = new Font("Courier New", 8f, FontStyle.Regular, GraphicsUnit.Point);
                        try
                        {
                            this._DontRun = true;
                            objStartSource = (DataTable) base.DataSource;
                            base.Font = objSmaller;
                            this._NewDataSource = new DataTable();
                            if (Operators.CompareString(this._DisplayMamber, null, false) == 0 || Operators.CompareString(this._DisplayMamber, "", false) == 0)
                            {
                                return;
                            }
                            if (Operators.CompareString(this._DisplayMamber, "WELTERAJoin", false) == 0)
                            {
                                return;
                            }
                            this._Rows = this._DisplayMamber.Split(new char[] { ';' });
                            this._NewDataSource = (DataTable) NewLateBinding.LateGet(base.DataSource, null, "copy", new object[0], null, null, null);
                            if (!this._NewDataSource.Columns.Contains("WELTERAJoin")) this._NewDataSource.Columns.Add("WELTERAJoin");
                            iOne = 0;
                            foreach (string strColname in this._Rows)
                            {
                                lMax = (int[]) Utils.CopyArray(lMax, new int[iOne + 1]);
                                foreach (DataRow dr in objStartSource.Rows)
                                {
                                    if (lMax[iOne] <= dr[strColname].ToString().Length)
                                    {
                                        lMax[iOne] = dr[strColname].ToString().Length;
                                    }
                                }
                                iOne++;
                            }
                            foreach (DataRow dr in this._NewDataSource.Rows)
                            {
                                if (dr.RowState != DataRowState.Deleted)
                                {
                                    string strJoin = "";
                                    iOne = 0;
                                    foreach (string strColname in this._Rows)
                                    {
                                        strJoin = strJoin + dr[strColname].ToString() + Strings.Space(lMax[iOne] - dr[strColname].ToString().Length) + " " + this.DisplaySeperator + " ";
                                        iOne++;
                                    }
                                    dr["WELTERAJoin"] = strJoin;
                                }
                            }
                            this.DataSource = this._NewDataSource;
                            this.DisplayMember = "WELTERAJoin";
                        }
                        catch (Exception innerException)
                        {
                            throw new Exception(innerException.Message);
                        }
                        finally
                        {
                            this._DontRun = false;
                        }
                    }
                    else
                    {
                        this.DisplayMember = string.Empty;
                        this.ValueMember = string.Empty;
                    }
                    this.OnDropDown(e);
                }
                catch (Exception exception)
                {
                    throw new Exception("WELTERA Combo Error: " + exception.Message);
                }
            }
            else base.OnDataSourceChanged(e);
        }

        protected override void OnDisplayMemberChanged(EventArgs e)
        {
            if (!this._DontRun)
            {
                base.OnDisplayMemberChanged(e);
                this.OnDropDown(e);
            }
        }

        /// <summary>
        /// .NET raises SelectedValueChanged when ValueMember is set; Mono does not, so it is raised here.
        /// </summary>
        protected override void OnValueMemberChanged(EventArgs e)
        {
            base.OnValueMemberChanged(e);
            if (Type.GetType("Mono.Runtime") != null) this.OnSelectedValueChanged(e);
        }

        protected override void OnSelectedValueChanged(EventArgs e)
        {
            if (this.SelectedValue == null)
            {
                base.OnSelectedValueChanged(e);
            }
            else if (!((this.SelectedValue.GetType() == typeof(DataRow)) | (this.SelectedValue.GetType() == typeof(DataRowView))))
            {
                base.OnSelectedValueChanged(e);
            }
        }

        public string DisplayColumns
        {
            get
            {
                return _DisplayMamber;
            }
			set
			{
				EventArgs e = new EventArgs();
				this._DisplayMamber = value;
				OnDataSourceChanged(e);
			}
        }

        public bool SupressKeys
        {
            get
            {
                return this._SupressKeys;
            }
			set
			{
				this._SupressKeys = value;
			}
        }

        public string DisplaySeperator
        {
            get
            {
                return this._DisplaySeperator;
            }
			set
			{
				EventArgs e = new EventArgs();
				this._DisplaySeperator = value;
				OnDataSourceChanged(e);				
			}
        }

        [IndexerName("IsSelectionValid")]
        public bool this[bool CheckValueOnly = true]
        {
            get
            {
                if (base.SelectedIndex == -1)
                {
                    if (base.DataSource == null)
                    {
                        return false;
                    }
                    if (CheckValueOnly)
                    {
                        foreach (DataRow objRow in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "rows", new object[0], null, null, null))
                        {
                            if (objRow.RowState != DataRowState.Deleted)
                            {
                                if (Operators.CompareString(this.Text, "System.Data.DataRowView", false) == 0)
                                {
                                    return false;
                                }
                                if (!this._ExactMatch)
                                {
                                    if (!objRow[this.ValueMember].ToString().ToUpper().StartsWith(this.Text.ToUpper()))
                                    {
                                        continue;
                                    }
                                    return true;
                                }
                                if (Operators.CompareString(objRow[this.ValueMember].ToString().ToUpper().Trim(), this.Text.ToUpper().Trim(), false) == 0)
                                {
                                    return true;
                                }
                            }
                        }
                    }
                    else
                    {
                        foreach (DataRow objRow in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "rows", new object[0], null, null, null))
                        {
                            if (objRow.RowState != DataRowState.Deleted)
                            {
                                foreach (DataColumn objColumn in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "Columns", new object[0], null, null, null))
                                {
                                    if (Operators.CompareString(this.Text, "System.Data.DataRowView", false) == 0)
                                    {
                                        return false;
                                    }
                                    if (!this._ExactMatch)
                                    {
                                        if (!objRow[objColumn].ToString().ToUpper().StartsWith(this.Text.ToUpper()))
                                        {
                                            continue;
                                        }
                                        return true;
                                    }
                                    if (Operators.CompareString(objRow[objColumn].ToString().ToUpper().Trim(), this.Text.ToUpper().Trim(), false) == 0)
                                    {
                                        return true;
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    return true;
                }
                return false;
            }
        }

        protected override void OnLeave(EventArgs e)
        {
            base.OnLeave(e);
            int iOne = 0;
            try
            {
                if (base.DataSource != null)
                {
                    foreach (DataRow objRow in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "rows", new object[0], null, null, null))
                    {
                        if (objRow.RowState != DataRowState.Deleted)
                        {
                            if (Operators.CompareString(this.Text, "System.Data.DataRowView", false) == 0)
                            {
                                return;
                            }
                            if (!this._ExactMatch)
                            {
                                if (objRow[this.ValueMember].ToString().ToUpper().StartsWith(this.Text.ToUpper()))
                                {
                                    base.SelectedIndex = iOne;
                                    return;
                                }
                            }
                            else if (Operators.CompareString(objRow[this.ValueMember].ToString().ToUpper().Trim(), this.Text.ToUpper().Trim(), false) == 0)
                            {
                                base.SelectedIndex = iOne;
                                return;
                            }
                            iOne++;
                        }
                    }
                    iOne = 0;
                    foreach (DataRow objRow in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "rows", new object[0], null, null, null))
                    {
                        if (objRow.RowState != DataRowState.Deleted)
                        {
                            foreach (DataColumn objColumn in (IEnumerable) NewLateBinding.LateGet(base.DataSource, null, "Columns", new object[0], null, null, null))
                            {
                                if (Operators.CompareString(this.Text, "System.Data.DataRowView", false) == 0)
                                {
                                    return;
                                }
                                if (!this._ExactMatch)
                                {
                                    if (!objRow[objColumn].ToString().ToUpper().StartsWith(this.Text.ToUpper()))
                                    {
                                        continue;
                                    }
                                    base.SelectedIndex = iOne;
                                    return;
                                }
                                if (Operators.CompareString(objRow[objColumn].ToString().ToUpper().Trim(), this.Text.ToUpper().Trim(), false) == 0)
                                {
                                    base.SelectedIndex = iOne;
                                    return;
                                }
                            }
                            iOne++;
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                throw new Exception("WELTERA Combo Error: " + exception.Message);
            }
        }

        public bool ExactMatch
        {
            get
            {
                return this._ExactMatch;
            }
			set
			{
				this._ExactMatch = value;
			}
        }

        public WELTERACombo()
        {
            this.KeyDown += new KeyEventHandler(this.WELTERACombo_KeyDown);
            this._NewDataSource = new DataTable();
            this._DisplaySeperator = "";
            this._ExactMatch = true;
            this._DontRun = false;
            this._SupressKeys = false;
            this.InitializeComponent();
        }

        private void WELTERACombo_KeyDown(object sender, KeyEventArgs e)
        {
            if (_SupressKeys)
            {
                if (e.KeyCode == Keys.Up | e.KeyCode == Keys.Down | e.KeyCode == Keys.Left | e.KeyCode == Keys.Right | e.KeyCode == Keys.Escape | e.KeyCode == Keys.Return | e.KeyCode == Keys.Return)
                {
                    return;
                }

                e.SuppressKeyPress = true;
                return;
            }
            else if (e.KeyCode == Keys.Return)
            {
                this.OnLeave(new EventArgs());
            }
        }
    }
}
