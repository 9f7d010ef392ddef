' Declares the shared state of a Windows Forms form: many SQL Server connections, commands, data
' adapters, datasets and data views, some helper class instances, fixed codes and work arrays,
' plus the constructor and disposal. Every field is created when the form instance is built, so
' the form's other methods share these objects instead of creating their own. Field initializers
' run in declaration order before the constructor body, which then builds the form's controls.
' Dispose releases the designer's component container and then the base form.
Imports VB = Microsoft.VisualBasic
Imports System.Convert
Imports System.ServiceModel

Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region " Inicializacion "

    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '                               CLASES
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is its own SqlConnection object, created here but not opened; any method
    ''' using one must set its connection string and open it first.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDCdx As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCxp As New SqlClient.SqlConnection
    Dim cnnBDDot As New SqlClient.SqlConnection
    Dim cnnBDOpeZon As New SqlClient.SqlConnection
    Dim cnnBDOpeIvaPrv As New SqlClient.SqlConnection
    Dim cnnBDDotDoc As New SqlClient.SqlConnection
    Dim cnnBDDotDocFac As New SqlClient.SqlConnection
    Dim cnnBDOpePrv As New SqlClient.SqlConnection
    Dim cnnBDCxpTip As New SqlClient.SqlConnection
    Dim cnnBDCxpNat As New SqlClient.SqlConnection
    Dim cnnBDCxpDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCiu As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDCxpCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx3 As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntImporte As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection
    Dim cnnBDCnt3 As New SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Commands, adapters, datasets and views are created once per form and reused across calls, so
    ''' a method refilling a dataset should clear or replace old tables to avoid mixing rows from
    ''' earlier loads.
    ''' </summary>
    Dim cmdSum As New SqlClient.SqlCommand
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim dapDot As New SqlClient.SqlDataAdapter
    Dim dasDot As New DataSet
    Dim cmdDot As New SqlClient.SqlCommand
    Dim davDot As New DataView
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim dasOpe As New DataSet
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim davOpe As New DataView
    Dim dapZon As New SqlClient.SqlDataAdapter
    Dim cmdZon As New SqlClient.SqlCommand
    Dim dasZon As New DataSet
    Dim dapIvaPrv As New SqlClient.SqlDataAdapter
    Dim cmdIvaPrv As New SqlClient.SqlCommand
    Dim dasIvaPrv As New DataSet
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet

    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdImporte As New SqlClient.SqlCommand
    Dim dapImporte As New SqlClient.SqlDataAdapter
    Dim dasImporte As New DataSet
    Dim davImporte As New DataView
    Dim datImporte As New DataTable
    Dim davCdx2 As New DataView
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlClient.SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim davCdxIns As New DataView


    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim dapDocFac As New SqlClient.SqlDataAdapter
    Dim cmdDocFac As New SqlClient.SqlCommand

    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapBan As New SqlClient.SqlDataAdapter
    Dim cmdBan As New SqlClient.SqlCommand
    Dim dasBan As New DataSet
    Dim dapTipPol As New SqlClient.SqlDataAdapter
    Dim cmdTipPol As New SqlClient.SqlCommand
    Dim dasTipPol As New DataSet
    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim dasPrv As New DataSet
    Dim dapNat As New SqlClient.SqlDataAdapter
    Dim cmdNat As New SqlClient.SqlCommand
    Dim dasNat As New DataSet
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim dasTip As New DataSet
    Dim dapPol As New SqlClient.SqlDataAdapter
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////////////////////

    '                          VARIABLES globales
    Dim strClaveCnt As String = "0001"
    ''' <summary>
    ''' The trailing space keeps the T-SQL EXEC text apart from whatever argument is appended to it.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.FolioCnt "
    ''' <summary>
    ''' VB array bounds are upper bounds, so this holds eleven messages, indexes 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim cmdFolio As New SqlClient.SqlCommand
    ''' <summary>
    ''' CStr(0) gives the string "0", so comparisons against this field are string comparisons.
    ''' </summary>
    Dim strTipoMov As String = CStr(0)

    ''' <summary>
    ''' Must stay declared above ctrlMenu, because field initializers run in order and the array
    ''' size is read from this value at that moment.
    ''' </summary>
    Dim intMaxOpc As Integer = 3
    ''' <summary>
    ''' With intMaxOpc at 3 this array has four slots, 0 through 3; changing intMaxOpc later does
    ''' not resize it.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem

    ''' <summary>
    ''' Both arrays get five Decimal elements, indexes 0 through 4, all starting at zero.
    ''' </summary>
    Dim decSubDot(4), decIvaDot(4) As Decimal

#End Region

    ''' <summary>
    ''' These codes are strings with leading zeros, so they must be compared as text; converting
    ''' them to numbers would drop the zeros.
    ''' </summary>
    Dim strMP1 As String = "021"
    Dim strMP3 As String = "023"
    Dim strMP4 As String = "024"
    Dim strAlmGto As String = "100"
    ''' <summary>
    ''' Thirteen Decimal slots, indexes 0 through 12, all starting at zero.
    ''' </summary>
    Dim decMes(12) As Decimal

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so comparisons against it work before any
    ''' value is stored.
    ''' </summary>
    Private _ultimoUuidProcesado As String = ""

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True; the base Dispose always runs so
    ''' the form's own resources are freed in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can be Nothing when the form holds no designer components, so it is
            ' checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
