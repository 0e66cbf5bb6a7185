// Stand-in for the VB PowerPacks DataRepeater (DataRepeater, DataRepeaterItem and their events):
// repeats its ItemTemplate once per row of its DataSource, copying the template's controls,
// their event handlers and their data bindings, with only the members the callers use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public enum DataRepeaterLayoutStyles { Vertical = 0, Horizontal = 1 }

    public class DataRepeaterItem : Panel
    {
        internal readonly List<KeyValuePair<Control, Control>> Copies = new List<KeyValuePair<Control, Control>>();
        public int ItemIndex { get; internal set; } = -1;
    }

    public class DataRepeaterItemEventArgs : EventArgs
    {
        public DataRepeaterItemEventArgs(DataRepeaterItem item) { DataRepeaterItem = item; }
        public DataRepeaterItem DataRepeaterItem { get; }
    }
    public delegate void DataRepeaterItemEventHandler(object sender, DataRepeaterItemEventArgs e);

    public class DataRepeaterDataErrorEventArgs : EventArgs
    {
        public DataRepeaterDataErrorEventArgs(Control control, string propertyName, Exception exception)
        { Control = control; PropertyName = propertyName; Exception = exception; }
        public Control Control { get; }
        public string PropertyName { get; }
        public Exception Exception { get; }
    }
    public delegate void DataRepeaterDataErrorEventHandler(object sender, DataRepeaterDataErrorEventArgs e);

    public class DataRepeater : ContainerControl
    {
        static readonly PropertyInfo EventsProperty = typeof(Component).GetProperty("Events", BindingFlags.Instance | BindingFlags.NonPublic);
        readonly List<DataRepeaterItem> items = new List<DataRepeaterItem>();
        object dataSource;
        IList list;
        DataRepeaterLayoutStyles layoutStyle;
        int offset, currentIndex = -1;
        bool autoScroll = true, rebuildQueued;
        readonly System.Threading.Thread owner = System.Threading.Thread.CurrentThread;
        readonly System.Threading.SynchronizationContext context;

        public DataRepeater()
        {
            context = System.Threading.SynchronizationContext.Current;
            ItemTemplate.Size = new Size(200, 100);
        }

        public event DataRepeaterItemEventHandler DrawItem;
        public event EventHandler DataSourceChanged;
        public event DataRepeaterDataErrorEventHandler DataError;

        public DataRepeaterItem ItemTemplate { get; } = new DataRepeaterItem();
        /// <summary>
        /// These three flags are only stored in this stub: no item header is drawn and the user
        /// can't add or delete items, while the PowerPacks DataRepeater shows a header beside each
        /// item and lets the user add and delete items when the flags allow it.
        /// </summary>
        public bool AllowUserToAddItems { get; set; } = true;
        public bool AllowUserToDeleteItems { get; set; } = true;
        public bool ItemHeaderVisible { get; set; } = true;
        // The items are placed by this control itself; the flag only records the callers' choice.
        public override bool AutoScroll { get => autoScroll; set => autoScroll = value; }
        public DataRepeaterLayoutStyles LayoutStyle { get => layoutStyle; set { layoutStyle = value; Relayout(); } }

        public int ItemCount { get { try { return list?.Count ?? 0; } catch (Exception) { return 0; } } }
        public DataRepeaterItem CurrentItem => currentIndex >= 0 && currentIndex < items.Count ? items[currentIndex] : null;
        public int FirstDisplayedItemIndex => items.Count == 0 ? -1 : Math.Min(items.Count - 1, offset / Math.Max(1, Step));

        public int CurrentItemIndex
        {
            get => currentIndex;
            set
            {
                if (value < -1 || value >= items.Count) throw new ArgumentOutOfRangeException(nameof(value));
                currentIndex = value;
            }
        }

        public object DataSource
        {
            get => dataSource;
            set
            {
                if (ReferenceEquals(value, dataSource)) return;
                if (list is IBindingList old) old.ListChanged -= OnListChanged;
                dataSource = value;
                list = value is IListSource source ? source.GetList() : value as IList;
                if (list is IBindingList bl) bl.ListChanged += OnListChanged;
                Rebuild();
                DataSourceChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        int Step => layoutStyle == DataRepeaterLayoutStyles.Vertical ? ItemTemplate.Height : ItemTemplate.Width;
        int View => layoutStyle == DataRepeaterLayoutStyles.Vertical ? ClientSize.Height : ClientSize.Width;

        public void ScrollItemIntoView(int index, bool alignWithTop)
        {
            if (index < 0 || index >= items.Count) throw new ArgumentOutOfRangeException(nameof(index));
            int start = index * Step;
            if (alignWithTop || start < offset) offset = start;
            else if (start + Step > offset + View) offset = start + Step - View;
            Relayout();
        }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            // A change of columns alone (a view's Table set raises it before its Reset) needs no new items.
            if (e.ListChangedType >= ListChangedType.PropertyDescriptorAdded && e.ListChangedType <= ListChangedType.PropertyDescriptorChanged) return;
            // A list changed on another thread is shown once, later, on the repeater's own thread.
            if (System.Threading.Thread.CurrentThread != owner && context != null)
            {
                if (!rebuildQueued) { rebuildQueued = true; context.Post(_ => { rebuildQueued = false; Rebuild(); }, null); }
                return;
            }
            if (e.ListChangedType == ListChangedType.ItemChanged && e.NewIndex >= 0 && e.NewIndex < items.Count && items.Count == ItemCount)
            {
                Fill(items[e.NewIndex]);
                DrawItem?.Invoke(this, new DataRepeaterItemEventArgs(items[e.NewIndex]));
            }
            else Rebuild();
        }

        void Rebuild()
        {
            SuspendLayout();
            var old = new List<Control>();
            foreach (Control c in Controls) old.Add(c);
            Controls.Clear();
            // Old items may be inside one of their own event handlers: dispose of them afterwards.
            if (IsHandleCreated && old.Count > 0) BeginInvoke((Action)(() => old.ForEach(c => c.Dispose())));
            else old.ForEach(c => c.Dispose());
            items.Clear();
            int count = ItemCount;
            // One item is built for every row up front, whereas the PowerPacks control creates
            // items only for the rows in view and reuses them as the user scrolls.
            for (int i = 0; i < count; i++)
            {
                var item = new DataRepeaterItem { ItemIndex = i };
                CopyProperties(ItemTemplate, item);
                item.Size = ItemTemplate.Size;
                HookSelect(item, item);
                CopyHandlers(ItemTemplate, item);
                foreach (Control t in ItemTemplate.Controls) item.Controls.Add(Copy(t, item));
                items.Add(item);
            }
            Controls.AddRange(items.ToArray());
            currentIndex = count == 0 ? -1 : Math.Max(0, Math.Min(currentIndex, count - 1));
            Relayout();
            ResumeLayout();
            foreach (DataRepeaterItem item in items) Fill(item);
            foreach (DataRepeaterItem item in items) DrawItem?.Invoke(this, new DataRepeaterItemEventArgs(item));
        }

        Control Copy(Control template, DataRepeaterItem item)
        {
            var copy = (Control)Activator.CreateInstance(template.GetType());
            bool hasOwnChildren = copy.Controls.Count > 0;
            CopyProperties(template, copy);
            if (!hasOwnChildren)
                foreach (Control t in template.Controls) copy.Controls.Add(Copy(t, item));
            HookSelect(copy, item);
            CopyHandlers(template, copy);
            item.Copies.Add(new KeyValuePair<Control, Control>(template, copy));
            return copy;
        }

        static void CopyProperties(Control from, Control to)
        {
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(from))
            {
                if (p.IsReadOnly || p.SerializationVisibility == DesignerSerializationVisibility.Hidden || !p.ShouldSerializeValue(from)) continue;
                try { p.SetValue(to, p.GetValue(from)); } catch (Exception) { }
            }
            to.Name = from.Name;
            to.Bounds = from.Bounds;
            to.Text = from.Text;
            to.Font = from.Font;
            to.ForeColor = from.ForeColor;
            to.BackColor = from.BackColor;
        }

        // The copy gets every handler the template's events carry (the form's Handles clauses).
        static void CopyHandlers(Component from, Component to)
        {
            var source = (EventHandlerList)EventsProperty.GetValue(from);
            var target = (EventHandlerList)EventsProperty.GetValue(to);
            for (Type t = from.GetType(); t != null && t != typeof(object); t = t.BaseType)
                foreach (FieldInfo f in t.GetFields(BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                {
                    if (f.FieldType != typeof(object)) continue;
                    object key = f.GetValue(null);
                    Delegate handler = key == null ? null : source[key];
                    if (handler != null) target.AddHandler(key, handler);
                }
        }

        void HookSelect(Control control, DataRepeaterItem item)
        {
            EventHandler select = (s, e) => { if (items.Contains(item)) currentIndex = item.ItemIndex; };
            control.MouseDown += (s, e) => select(s, e);
            control.Click += select;
            control.Enter += select;
        }

        // Sets each bound property of the item's controls from the item's row.
        void Fill(DataRepeaterItem item)
        {
            object row;
            try { row = list[item.ItemIndex]; } catch (Exception) { return; }
            // Values go only from the row to the controls. An edit in an item's control is not
            // written back to its row here, unlike the PowerPacks control, whose items carry
            // working two-way bindings.
            foreach (KeyValuePair<Control, Control> pair in item.Copies)
                foreach (Binding b in pair.Key.DataBindings)
                {
                    try
                    {
                        string field = b.BindingMemberInfo.BindingField;
                        object value = string.IsNullOrEmpty(field) ? row
                            : row is System.Data.DataRowView drv ? drv[field]
                            : TypeDescriptor.GetProperties(row).Find(field, true).GetValue(row);
                        PropertyDescriptor target = TypeDescriptor.GetProperties(pair.Value).Find(b.PropertyName, true);
                        target.SetValue(pair.Value, Convert(value, target.PropertyType));
                    }
                    catch (Exception ex)
                    {
                        if (DataError == null) throw;
                        DataError(this, new DataRepeaterDataErrorEventArgs(pair.Value, b.PropertyName, ex));
                    }
                }
        }

        static object Convert(object value, Type type)
        {
            if (value == null || value == DBNull.Value) return type == typeof(string) ? string.Empty : null;
            if (type.IsInstanceOfType(value)) return value;
            TypeConverter converter = TypeDescriptor.GetConverter(value.GetType());
            if (converter.CanConvertTo(type)) return converter.ConvertTo(null, CultureInfo.CurrentCulture, value, type);
            return System.Convert.ChangeType(value, type, CultureInfo.CurrentCulture);
        }

        void Relayout()
        {
            offset = Math.Max(0, Math.Min(offset, items.Count * Step - View));
            foreach (DataRepeaterItem item in items)
            {
                int at = item.ItemIndex * Step - offset;
                item.Location = layoutStyle == DataRepeaterLayoutStyles.Vertical ? new Point(0, at) : new Point(at, 0);
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Relayout();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            // Only the wheel and ScrollItemIntoView move the items, because this stub shows no
            // scroll bar, where the PowerPacks control shows one when the items don't fit.
            offset -= Math.Sign(e.Delta) * Step;
            Relayout();
            base.OnMouseWheel(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (list is IBindingList bl) bl.ListChanged -= OnListChanged;
                ItemTemplate.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
