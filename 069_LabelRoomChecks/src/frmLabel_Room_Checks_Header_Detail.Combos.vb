' Fills the form's combo boxes and keeps them in step with one another. InitialLoadCombos binds
' every list in a fixed order: finished product, label, grower, variety from the product's group,
' country and region from the grower's supplier record, customer and label type. It then sets
' booIsFormLOaded. Until that flag is set, the SelectedValueChanged handlers do nothing. After it,
' choosing a product reloads varieties, choosing a country reloads regions, and choosing a grower
' reselects country and region. UnlockAllControls re-enables disabled tab pages and their controls
' down to three levels of nesting.
Imports DalviTra
Imports DalviTra.Enums
Imports DalviTra.Extensions
Imports Interfaces
Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks each tab page, its controls, their children and their grandchildren, enabling any that
    ''' are disabled; anything nested deeper stays as it was. Errors are shown and logged, not
    ''' rethrown.
    ''' </summary>
    Private Sub UnlockAllControls()
        Try
            For Each Tab As TabPage In TabControl1.TabPages
                If Not Tab.Enabled Then

                    Tab.Enabled = True
                End If

                For Each control As Control In Tab.Controls
                    If Not control.Enabled Then
                        control.Enabled = True
                    End If
                    If control.HasChildren Then
                        For Each ctl As Control In control.Controls
                            If Not ctl.Enabled Then
                                ctl.Enabled = True
                            End If
                            If ctl.HasChildren Then
                                For Each ctl2 As Control In ctl.Controls
                                    If Not ctl2.Enabled Then
                                        ctl2.Enabled = True
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "QA.LabelRoomCheckHeaderDetail", "UnlockAllControls")
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub
    Private Sub cboFinishedProduct_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboFinishedProduct.SelectedValueChanged
        Try
            ' Binding DataSource and setting SelectedValue during InitialLoadCombos raise this
            ' event, so the flag keeps the handler idle until loading has finished.
            If booIsFormLOaded Then

                ' A null SelectedValue falls back to New Guid, the empty Guid. If Unit is 10, the
                ' unit name is KG and UnitsInTray is 5, the label reads "10 KG of 5 packs /
                ' heads".
                Dim Product As New Product(CType(If(cboFinishedProduct.SelectedValue, New Guid), Guid))
                Dim UoM As New Unit_Of_Measure(Product.UnitOfMeasure)
                lblUOM.Text = $"{Product.Unit} {UoM.Name} of {Product.UnitsInTray} packs / heads"

                ' Varieties are limited to the selected product's product group; here
                ' SelectedValue goes through ToString, so a null selection throws and lands in the
                ' Catch.
                cboVariety.DataSource = Variety.List(True, New Product_Group(New Product(New Guid(cboFinishedProduct.SelectedValue.ToString)).ProductGroup).ID)
                Dim NewRowVariety As DataRow
                ' A "NONE" row keyed by the empty Guid is inserted at index 0 of the bound table,
                ' so a no-variety choice is always listed first.
                NewRowVariety = DirectCast(cboVariety.DataSource, DataTable).NewRow
                NewRowVariety.Item("ID") = Guid.Empty
                NewRowVariety.Item("Name") = "NONE"
                DirectCast(cboVariety.DataSource, DataTable).Rows.InsertAt(NewRowVariety, 0)

                cboVariety.DisplayColumns = "Name"
                cboVariety.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cboFinishedProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cboCountry_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedValueChanged
        Try
            If booIsFormLOaded Then
                ' Loads the regions for the chosen country, or for the empty Guid when no country
                ' is selected, then puts a "NONE" row first in the "Region" column.
                cboCounty.DataSource = DalviTra.Region.List(If(cboCountry.SelectedValue, New Guid), True)
                Dim NewRowRegion As DataRow
                NewRowRegion = DirectCast(cboCounty.DataSource, DataTable).NewRow
                NewRowRegion.Item("ID") = Guid.Empty
                NewRowRegion.Item("Region") = "NONE"
                DirectCast(cboCounty.DataSource, DataTable).Rows.InsertAt(NewRowRegion, 0)

                cboCounty.DisplayColumns = "Region"
                cboCounty.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cboCountry_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: varieties need a selected product, and the region list reads the country
    ''' selected from the grower. Any failure is rethrown with " | Initial Load Data" appended,
    ''' leaving it to the caller.
    ''' </summary>
    Private Sub InitialLoadCombos()
        Try

            cboFinishedProduct.DataSource = Product.List(True, Nothing, Nothing, True, True, Nothing, True, Nothing)
            cboFinishedProduct.DisplayColumns = "Name"
            cboFinishedProduct.ValueMember = "ID"

            Dim NewRowLabel As DataRow
            ' Label choices are the packaging items of the product group named "LABEL", with an
            ' "Unspecified" entry keyed by the empty Guid placed first.
            Dim LabelsList = Product_Packaging.List(True, New Product_Group("LABEL").ID)
            NewRowLabel = LabelsList.NewRow
            NewRowLabel.Item("ID") = Guid.Empty
            NewRowLabel.Item("Name") = "Unspecified"

            LabelsList.Rows.InsertAt(NewRowLabel, 0)
            cboLabel.DataSource = LabelsList
            cboLabel.DisplayColumns = "Name"
            cboLabel.ValueMember = "ID"

            cboGrower.DataSource = DalviTra.Supplier.List(True, True, Nothing, Label_Room_Check_Header.Grower, Nothing)
            cboGrower.DisplayColumns = "Name"
            cboGrower.ValueMember = "ID"

            ' Defaults the grower to the ID stored in the "OwnSupplier" setting; New Guid throws
            ' if that text is not a valid Guid, which aborts the whole load.
            cboGrower.SelectedValue = New Guid(Settings.Setting("OwnSupplier", False))

            cboVariety.DataSource = Variety.List(True, New Product_Group(New Product(New Guid(cboFinishedProduct.SelectedValue.ToString)).ProductGroup).ID)
            Dim NewRowVariety As DataRow
            NewRowVariety = DirectCast(cboVariety.DataSource, DataTable).NewRow
            NewRowVariety.Item("ID") = Guid.Empty
            NewRowVariety.Item("Name") = "NONE"
            DirectCast(cboVariety.DataSource, DataTable).Rows.InsertAt(NewRowVariety, 0)

            cboVariety.DisplayColumns = "Name"
            cboVariety.ValueMember = "ID"

            cboCountry.DataSource = DalviTra.Country.List(True)
            cboCountry.DisplayColumns = "Country"
            cboCountry.ValueMember = "ID"

            Dim Supplier As New Supplier(If(cboGrower.SelectedValue, New Guid))
            Dim Country As New Country(Supplier.ProduceCountry)
            ' The country handler is still idle at this point, so the region list for this country
            ' is loaded explicitly just below.
            cboCountry.SelectedValue = Supplier.ProduceCountry

            cboCounty.DataSource = DalviTra.Region.List(If(cboCountry.SelectedValue, New Guid), True)
            Dim NewRowRegion As DataRow
            NewRowRegion = DirectCast(cboCounty.DataSource, DataTable).NewRow
            NewRowRegion.Item("ID") = Guid.Empty
            NewRowRegion.Item("Region") = "NONE"
            DirectCast(cboCounty.DataSource, DataTable).Rows.InsertAt(NewRowRegion, 0)

            cboCounty.DisplayColumns = "Region"
            cboCounty.ValueMember = "ID"

            Dim Region As New DalviTra.Region(Supplier.ProduceRegion)
            cboCounty.SelectedValue = Supplier.ProduceRegion

            cboCustomer.DataSource = Customer.List(True, Nothing)
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            cboSourceofProduction.SelectedIndex = 0

            ' A header that already has an ID passes True to Control_Data.List, and a new header
            ' passes False.
            If Label_Room_Check_Header.ID <> Guid.Empty Then
                cboLabelType.DataSource = Control_Data.List("PRODUCT_LABEL_TYPE", True)
            Else
                cboLabelType.DataSource = Control_Data.List("PRODUCT_LABEL_TYPE", False)
            End If
            cboLabelType.DisplayColumns = "Display"
            cboLabelType.ValueMember = "ID"

            ' Set last, so that an exception earlier in the load leaves every change handler
            ' inactive.
            booIsFormLOaded = True
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | Initial Load Data")
        End Try
    End Sub

    Private Sub cboGrower_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboGrower.SelectedValueChanged
        Try
            If booIsFormLOaded Then

                Dim Supplier As New Supplier(If(cboGrower.SelectedValue, New Guid))
                ' Country is set before region because this raises
                ' cboCountry_SelectedValueChanged, which rebinds cboCounty for the new country. A
                ' region chosen first would be replaced by that rebinding.
                cboCountry.SelectedValue = Supplier.ProduceCountry

                Dim Region As New DalviTra.Region(Supplier.ProduceRegion)
                cboCounty.SelectedValue = Supplier.ProduceRegion
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cboGrower_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

End Class
