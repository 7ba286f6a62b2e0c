' Declares the admin form's designer-managed controls and its form-level state; no methods are
' defined here. The state includes cached strings, temporary DataTables, DataViews with filter
' strings, alarm values, DataRow arrays, a worker thread reference, a BindingSource and two
' StringBuilders. Because every field is a class member, its value persists between event handler
' calls on the same form instance.
Imports VellaLor.ModGeneral
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

Imports FirebirdSql.Data.FirebirdClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Under the Windows Forms designer pattern, this container tracks the components the designer
    ''' creates so they can be released together when the form is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new control to one of
    ''' these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label44 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents RdbtnSE As RadioButton
    Friend WithEvents RdbtnWachdienst As RadioButton
    ''' <summary>
    ''' ElementHost embeds a WPF element inside this Windows Forms form, so each of these fields
    ''' hosts one WPF control.
    ''' </summary>
    Friend WithEvents hostTbxBausteinNeu As Integration.ElementHost
    Friend WithEvents hostTbxMassnahme As Integration.ElementHost
    Friend WithEvents hostTbxObjInfos As Integration.ElementHost
    Friend WithEvents hostTbxArbeit As Integration.ElementHost
    Friend WithEvents hostTbxStatusmldg As Integration.ElementHost
    Friend WithEvents hostTbxText As Integration.ElementHost
    Friend WithEvents hostTbxTextSuche As Integration.ElementHost
    Friend WithEvents hostTbxZusatz As Integration.ElementHost
    Friend WithEvents Button34 As Button
    Friend WithEvents GbxKennwörter As GroupBox
    Friend WithEvents LblSicherheitskennwort As Label

    Private anpassen As ClsAufloesung

    Private strSound1 As String
    Private strSound2 As String
    Private strSound3 As String
    Private strSound4 As String

    Private ReadOnly blEntwickler As Boolean
    Private strTbxName As String
    Private strTbxVornameMA As String
    Private strDtpGeburtstagMA As String
    Private strTbxPLZMA As String
    Private strTbxOrtMA As String
    Private strTbxStrasseMA As String
    Private strTbxTel1MA As String
    Private strTbxTel1 As String
    Private strTbxTel2MA As String
    Private strTbxTel2 As String
    Private strTbxTel3MA As String
    Private strTbxTel3 As String
    Private strTbxFaxMA As String
    Private strTbxFax As String
    Private strTbxEmail As String
    Private strTbxZusatz As String
    Private strTbxEMailMA As String
    Private strTbxFunktionMA As String
    Private strTbxFunktion As String
    Private strTbxVorname As String
    Private NumInput As ClsNumInput
    Private tblTempTermine1 As DataTable
    Private tblTempTermine2 As DataTable
    Private tblTempTermine3 As DataTable
    Private tblTempTermine4 As DataTable
    Private tblStatusmldg As DataTable
    Private wavThread As Thread

    Private KdFilter As String
    Private MassnahmenFilter As String
    Private dvKundenRechts As DataView
    Private dvKundenL As DataView
    Private dvMassnahmen As DataView
    Private blGeladen As Boolean
    Private intAlarmNummer As Integer
    Private strAlarmText As String
    Private strAlarmMassnahme As String
    ''' <summary>
    ''' DataRow arrays, the type that DataTable.Select returns. They remain Nothing until assigned,
    ''' so code that reads them must handle that case.
    ''' </summary>
    Private foundrowsObj_infos As DataRow()
    Private foundrowsZusatzEmail As DataRow()
    Private foundrowsKontakt As DataRow()
    Private blIstGeladen As Boolean
    Private ReadOnly indexOfItemUnderMouse As Integer
    ''' <summary>
    ''' A BindingSource sits between a data source and bound controls and tracks the current
    ''' position.
    ''' </summary>
    Private bs As BindingSource
    Private sbAlteListeCheckedItems As StringBuilder
    Private sbNeueListeCheckedItems As StringBuilder
End Class
