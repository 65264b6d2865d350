Option Strict Off
Option Explicit On

' Selector de empleados con cuenta de sublibro (para los gastos del departamento txtDepto): deja
' el empleado en Glb_Id_Empleado, su nombre en Glb_Nombre_Empleado y su cuenta en
' Glb_Ctactb_Empleado y se cierra.
Public Class frmSelEmpleado_ctatctb

    Private Sub frmSelEmpleado_ctatctb_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each showing clears the three results first, so a caller reading them after Cancel or
        ' after closing the window gets empty strings rather than the previous choice.
        If Not Me.Visible Then Exit Sub
        Glb_Id_Empleado = ""
        Glb_Nombre_Empleado = ""
        Glb_Ctactb_Empleado = ""
        Try
            ' The inner join lists only employees that have a row in CtbSublibroEmpleados, so an
            ' employee without one cannot be chosen here.
            DgvEmpleados.DataSource = DameTabla("SELECT E.Id_Empleado, E.Nombre, E.App, E.Apm, S.CtaCtb FROM Nom_Empleados E INNER JOIN CtbSublibroEmpleados S ON S.Id_Empleado = E.Id_Empleado ORDER BY E.Nombre")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Empleados")
        End Try
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        If DgvEmpleados.CurrentRow Is Nothing Then Exit Sub
        Dim Fila As DataGridViewRow = DgvEmpleados.CurrentRow
        Glb_Id_Empleado = Trim(Fila.Cells("Id_Empleado").Value.ToString)
        ' Joins the first name, App and Apm with single spaces; the outer Trim drops the trailing
        ' space when Apm is empty. For example, "Ana", "Ruiz", "" gives "Ana Ruiz".
        Glb_Nombre_Empleado = Trim(Trim(Fila.Cells("Nombre").Value.ToString) & " " & Trim(Fila.Cells("App").Value.ToString) & " " & Trim(Fila.Cells("Apm").Value.ToString))
        Glb_Ctactb_Empleado = Trim(Fila.Cells("CtaCtb").Value.ToString)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvEmpleados_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvEmpleados.CellDoubleClick
        ' Double-clicking a data row, never the header (-1), goes through CmdAceptar so all three
        ' values are set the same way.
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        ' Cancel leaves the values emptied when the form was shown.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
