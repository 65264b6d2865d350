''' <summary>
''' Hosts FrmLibraPedidos inside PanelBody and drives it from a toolbar: each button sets the
''' child's ABC code ("4", "3", "2" or "0") before calling the matching child method. The Boolean
''' results of Crear, Editar and Guardar decide whether Guardar/Cancelar replace Crear/Editar on the
''' toolbar.
''' </summary>
Public Class frmLibraPedidosPorEmpleado
    Private Sub frmLibraPedidosPorEmpleado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' EvaluarAcciones runs only for this profile; trimming and uppercasing make the match
        ' ignore case and surrounding spaces.
        If UCase(Trim(Glb_TipoPerfil)) = "INCLUYENTE" Then
            Call EvaluarAcciones(Me.Name, BtnCrear, btnVehiculoEditar, BtnConsultar, BtnFlotaEliminar)
        End If

        CargarForma(FrmLibraPedidos)
    End Sub

    Private Sub CargarForma(Frm As Form)
        ' Llena el panel del formulario
        Frm.TopLevel = False
        Frm.Dock = System.Windows.Forms.DockStyle.Fill
        Frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.PanelBody.Controls.Add(Frm)
        Frm.Show()
    End Sub

    Private Sub BtnSalir_Click(sender As Object, e As EventArgs) Handles BtnSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnCrear_Click(sender As Object, e As EventArgs) Handles BtnCrear.Click
        FrmLibraPedidos.ABC = "4"
        FrmLibraPedidos.actfijo = False
        If FrmLibraPedidos.Crear Then
            AccionCrear()
        Else
            AccionCancelar()
        End If
    End Sub

    Private Sub AccionCrear()
        ' Guardar and Cancelar take the places of Crear and Editar, so the toolbar layout doesn't
        ' shift.
        btnvehiculoGuardar.Location = BtnCrear.Location
        btnvehiculoCancelar.Location = btnVehiculoEditar.Location
        btnvehiculoGuardar.Visible = True
        btnvehiculoCancelar.Visible = True
        BtnCrear.Visible = False
        btnVehiculoEditar.Visible = False
    End Sub

    Private Sub AccionCancelar()
        BtnCrear.Visible = True
        btnVehiculoEditar.Visible = True
        btnvehiculoGuardar.Visible = False
        btnvehiculoCancelar.Visible = False
    End Sub

    Private Sub btnvehiculoCancelar_Click(sender As Object, e As EventArgs) Handles btnvehiculoCancelar.Click
        FrmLibraPedidos.Cancelar()
        AccionCancelar()
    End Sub

    Private Sub btnvehiculoGuardar_Click(sender As Object, e As EventArgs) Handles btnvehiculoGuardar.Click
        ' On a False result Guardar and Cancelar stay visible, so the user can retry or cancel.
        If FrmLibraPedidos.Guardar Then
            AccionCancelar()
        End If
    End Sub

    Private Sub btnVehiculoEditar_Click(sender As Object, e As EventArgs) Handles btnVehiculoEditar.Click
        ' Unlike Crear, the buttons swap before Editar runs and swap back if it returns False.
        Call AccionCrear()
        FrmLibraPedidos.ABC = "3"
        If Not FrmLibraPedidos.Editar Then
            AccionCancelar()
        End If
    End Sub

    Private Sub BtnFlotaEliminar_Click(sender As Object, e As EventArgs) Handles BtnFlotaEliminar.Click
        FrmLibraPedidos.ABC = "2"
        ' The result isn't checked and the toolbar stays as it is.
        FrmLibraPedidos.Eliminar()
    End Sub

    Private Sub BtnConsultar_Click(sender As Object, e As EventArgs) Handles BtnConsultar.Click
        ' Consultar's result is unused, so only Cancelar or a successful Guardar restores Crear
        ' and Editar.
        Call AccionCrear()
        FrmLibraPedidos.ABC = "0"
        FrmLibraPedidos.Consultar()
    End Sub
End Class
