' Edits one stored configuration row holding client port, server port and system name. The
' constructor loads the config table and shows its first row, or prepares a new detached row if
' the table is empty; OK copies the text boxes into that row and saves it through the adapter.
Imports DALSATRA.SF.Comunicaciones.SFDB
Imports DALSATRA.SF.Comunicaciones.SFDBTableAdapters

Public Class Configuracion
    Private oCE_TA As New ConfigTableAdapter
    Private oCE_DT As New ConfigDataTable
    Private oCE_RW As ConfigRow

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        oCE_RW.BeginEdit()
        ' Val reads only the leading number, so "80a" gives 80 and empty text gives 0.
        oCE_RW.Client_Port = CInt(Val(tbCliente.Text))
        oCE_RW.Server_Port = CInt(Val(tbServer.Text))
        oCE_RW.Sistema = tbSistema.Text
        oCE_RW.EndEdit()

        ' A detached row comes from NewConfigRow, so it must join the table before Update can
        ' insert it.
        If oCE_RW.RowState = DataRowState.Detached Then
            oCE_DT.AddConfigRow(oCE_RW)
            oCE_TA.Update(oCE_DT)
        Else
            oCE_TA.Update(oCE_RW)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        oCE_TA.Fill(oCE_DT)
        If oCE_DT.Rows.Count > 0 Then
            ' Only the first row is edited; further rows are ignored.
            oCE_RW = CType(oCE_DT.Rows(0), ConfigRow)
            tbCliente.Text = CStr(oCE_RW.Client_Port)
            tbServer.Text = CStr(oCE_RW.Server_Port)
            tbSistema.Text = oCE_RW.Sistema
        Else
            oCE_RW = oCE_DT.NewConfigRow
        End If
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Configuracion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
