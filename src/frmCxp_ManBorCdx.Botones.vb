' Handles the toolbar buttons of the document-maintenance form: accepting, printing, deleting and
' clearing. Printing builds shared module state (strMsg, modFiltros, modRep, modDataView,
' modImptexto) before opening frmCxp_ImpReportes as a modal dialog. After the dialog, strTipo and
' strActividad are set and Registra_seguridad is called to log the report. Deleting builds
' strClave from the current row's labels, then refreshes the grid and resets the entry fields.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Namespace TelveNix
Partial Public Class frmCxp_ManBorCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asigna_campos runs before Close, so if it throws, the form stays open and only the message
    ''' is shown.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch expt As Exception
            System.Windows.Forms.MessageBox.Show(expt.Message)
        End Try
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Dim frmA As frmCxp_ImpReportes

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modFiltros = ""

        ' Any other index, such as -1 with nothing selected, leaves strMsg with its previous
        ' value.
        Select Case cmbRep.SelectedIndex
            'Subtotal por fecha
            Case 0
                strMsg = "Subtotal por fecha"
                'Subtotal por proveedor
            Case 1
                strMsg = "Subtotal por proveedor"
                'Subtotal por tipo
            Case 2
                strMsg = "Subtotal por tipo"
                'Totaldocumentos
            Case 3
                strMsg = "Total documentos"
        End Select

        'Imprimir autorización para pagar
        If chkRec.Checked = True Then

            ' The current row's amount (modClaveAbo) is converted to words with currency code "P";
            ' this step is outside any Try.
            If davDoc.Count > 0 Then Asigna_campos()
            ' The amount is placed in Clase_DblImporte and Clase_StrImporte is cleared; after the
            ' conversion, the text is read back from Clase_StrImporte, so that property is both
            ' input and output.
            claImpTxt.Clase_DblImporte = Convert.ToDouble(modClaveAbo)
            claImpTxt.Clase_StrImporte = ""
            claImpTxt.Clase_StrMoneda = "P"

            claImpTxt.Clase_ConvierteImporteAtexto()

            modImptxt = claImpTxt.Clase_StrImporte

            ' The words go to modImptexto, and modRep is set to 25 before the dialog opens; this
            ' path sets no modFiltros text or davDoc sort.
            modImptexto = modImptxt
            modRep = 25

            frmA = New frmCxp_ImpReportes
            frmA.ShowDialog()
            frmA.Dispose()

            ' strTipo and strActividad must be assigned before Registra_seguridad, which is called
            ' with no arguments; for index 3 the activity reads "Reporte: Movimientos Total
            ' documentos".
            strTipo = "R"
            strActividad = "Reporte: Movimientos " & strMsg
            Call Registra_seguridad()
            Exit Sub
        Else
            Try
                modFiltros = strMsg
                ' Example: strMsg "Subtotal por tipo", cmbSigno text ">" and txtImp "1500" give
                ' "Subtotal por tipo - Del <start> al <end>,  Saldo > 1,500.00".
                modFiltros &= " - Del " & Me.dtpFechaIni.Value.ToShortDateString & " al " & Me.dtpFechaFin.Value.ToShortDateString

                ' Index 0 means no balance filter, and an empty or non-numeric amount adds nothing.
                If Me.cmbSigno.SelectedIndex <> 0 Then
                    If IsNumeric(Me.txtImp.Text) Then
                        modFiltros &= ",  Saldo " & Me.cmbSigno.Text & " " & Format(CDec(Me.txtImp.Text), "#,##0.00")
                    End If
                End If

                'Obtén el nombre del proveedor
                If Me.txtPrv.Text <> "" Then
                    ' The supplier name is appended only when Leer_Prv sets bolExistePrv; an
                    ' unknown code adds nothing to the filter text.
                    Leer_Prv()
                    If bolExistePrv = True Then
                        modFiltros &= ",  " & txtPrv.Text & " " & strNomPrv
                    End If
                End If

                ' The sort is set directly on davDoc, and chkRep and chkDes pick modRep; for
                ' example, index 2 with radNum unchecked, chkRep checked and chkDes unchecked
                ' gives sort "aDti, aCve, aFec" and modRep 19. Case 1 ignores chkDes, and case 0
                ' ignores it when chkRep is checked.
                Select Case cmbRep.SelectedIndex
                    'Subtotal por fecha porque dice aFec
                    Case 0
                        davDoc.Sort = "aFec, aCve"
                        If chkRep.Checked = True Then
                            modRep = 17
                        Else
                            'Reporte por descipción
                            If chkDes.Checked = True Then
                                modRep = 29
                            Else
                                modRep = 14
                            End If
                        End If

                        'Subtotales por proveedor
                    Case 1
                        If radNum.Checked = True Then
                            davDoc.Sort = "aPrv, aCve, aFec"
                        Else
                            davDoc.Sort = "aNom, aCve, aFec"
                        End If
                        If chkRep.Checked = True Then
                            modRep = 18
                        Else
                            modRep = 15
                        End If
                        'Subtotales por tipo
                    Case 2
                        If Me.radNum.Checked = True Then
                            davDoc.Sort = "aTip, aCve, aFec"
                        Else
                            davDoc.Sort = "aDti, aCve, aFec"
                        End If
                        If chkRep.Checked = True Then
                            'Reporte por descipción
                            If chkDes.Checked = True Then
                                modRep = 32
                            Else
                                modRep = 19
                            End If
                        Else
                            'Reporte por descipción
                            If chkDes.Checked = True Then
                                modRep = 31
                            Else
                                modRep = 16
                            End If
                        End If
                        'Total documentos
                    Case 3
                        davDoc.Sort = "aCve, aFec"
                        If chkRep.Checked = True Then
                            'Reporte por descipción
                            If chkDes.Checked = True Then
                                modRep = 30
                            Else
                                modRep = 20
                            End If
                        Else
                            'Reporte por descipción
                            If chkDes.Checked = True Then
                                modRep = 28
                            Else
                                modRep = 6
                            End If
                        End If
                End Select

                ' modDataView is assigned after the sort, so the view handed on keeps the order
                ' chosen above.
                modDataView = davDoc

                frmA = New frmCxp_ImpReportes
                frmA.ShowDialog()
                frmA.Dispose()


                strTipo = "R"
                strActividad = "Reporte: Movimientos " & strMsg
                Call Registra_seguridad()

            Catch expt As Exception
                System.Windows.Forms.MessageBox.Show(expt.Message)
            End Try
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub BorrarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton1.Click
        ' The key joins the trimmed supplier number, document label and number label with no
        ' separator, e.g. "P01" & "FA" & "123" gives "P01FA123".
        strClave = Me.strNumPrv.Trim & Me.lblDocX.Text.Trim & Me.lblNumX.Text.Trim
        ' The deletion comes first; the grid is then redisplayed and reprocessed, and only after
        ' that is the selection moved.
        Proceso_borrar()
        Exhibe_grid()
        Procesa_grid()
        ' The selection is moved to the row before intCRI; any exception here is discarded, so
        ' Inicializa_Registro still runs.
        Try
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intCRI - 1
            grdDoc.Select(grdDoc.CurrentRowIndex)
        Catch ex As Exception
        End Try
        Inicializa_Registro()
    End Sub
    Private Sub LimpiarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimpiarToolStripButton1.Click
        Inicializa_Registro()
    End Sub

End Class
End Namespace
