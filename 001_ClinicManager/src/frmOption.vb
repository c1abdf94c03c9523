' Edits five application settings: on load, four company fields from section "Config" and
' "BanInPK" from section "PhieuKham" are read through vLibrary.vAppSetting into text boxes, and
' Save writes the same keys back, then shows a confirmation.
Imports vLibrary

Public Class frmOption

    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vLibrary.vForms.InitForm(Me)

        ' The empty default makes a missing key show as a blank box.
        Me.txtCompanyName.Text = vLibrary.vAppSetting.GetKeyValue("Config", "CompanyName", "")
        Me.txtCompanyAddress.Text = vLibrary.vAppSetting.GetKeyValue("Config", "CompanyAddress", "")
        Me.txtCompanyTel.Text = vLibrary.vAppSetting.GetKeyValue("Config", "CompanyTel", "")
        Me.txtCompanyTaxCode.Text = vLibrary.vAppSetting.GetKeyValue("Config", "CompanyTaxCode", "")

        Me.txtSoBanInPK.Text = vLibrary.vAppSetting.GetKeyValue("PhieuKham", "BanInPK", 0)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        vLibrary.vAppSetting.SetKeyValue("Config", "CompanyName", Me.txtCompanyName.Text, "")
        vLibrary.vAppSetting.SetKeyValue("Config", "CompanyAddress", Me.txtCompanyAddress.Text, "")
        vLibrary.vAppSetting.SetKeyValue("Config", "CompanyTel", Me.txtCompanyTel.Text, "")
        vLibrary.vAppSetting.SetKeyValue("Config", "CompanyTaxCode", Me.txtCompanyTaxCode.Text, "")
        ' Only this value goes through vLibrary.vConvert.CIng before it is stored; the company
        ' fields are saved as typed.
        vLibrary.vAppSetting.SetKeyValue("PhieuKham", "BanInPK", vLibrary.vConvert.CIng(Me.txtSoBanInPK.Text), "")
        vLibrary.msg.MgBox("Cấu hình đã được ghi thành công", Buttons.vbOKOnly, "Thông báo", IconValue.vbInformation, False)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing here skips every SetKeyValue call, so edits made since load are dropped.
        Me.Close()
    End Sub
End Class
