' Declares GrapeCity editor controls as event-capable fields, measurement flags and tab-page index
' fields, and its constructor builds the designer controls before filling the averaging combo box
' with three fixed choices.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ZXing
Imports System.Management
Imports System.Threading.Thread
Imports GrapeCity.Win.Editors
Imports System.Drawing.Printing
Imports ADODB

Partial Public Class frmMainSokutei

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class attach to these controls'
    ''' events.
    ''' </summary>
    Public WithEvents cmbKoumoku3_0 As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents txtUketukedate As GrapeCity.Win.Editors.GcDateTime
    Public WithEvents txtFSyousuu1_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents txtFSyousuu2_0 As GrapeCity.Win.Editors.GcNumber
    Public WithEvents cmbHeikin As GrapeCity.Win.Editors.GcComboBox
    Public WithEvents txtD1_2 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents txtD1_1 As GrapeCity.Win.Editors.GcTextBox
    Public WithEvents cmbKoumoku4_2_0 As GrapeCity.Win.Editors.GcTextBox

    ''' <summary>
    ''' All three flags start False.
    ''' </summary>
    Dim blnKokuryuSokutei As Boolean = False
    Dim blnSyokumiSokutei As Boolean = False
    Dim flgSeimaiWet As Boolean = False

    Public dic分類 As New Class_Dictionary
    ''' <summary>
    ''' Each index starts at 0 until assigned.
    ''' </summary>
    Dim n玄米米鑑定Page As Integer = 0 '玄米米鑑定のTabPage
    Dim n玄米主要項目Page As Integer = 0 '玄米主要項目評価のTabPage
    Dim n精米米鑑定Page As Integer = 0 '精米米鑑定のTabPage
    Dim n精米中分類Page As Integer = 0 '精米中分類のTabPage
    Dim n醸造用玄米Page As Integer = 0 '醸造用玄米のTabPage

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' This runs after InitializeComponent, which must create cmbHeikin first. Clearing drops
        ' any designer items, so the list holds exactly these three in this order, with index 0
        ' being 平均３回.
        cmbHeikin.Items.Clear()
        cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均３回"))
        cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均２回"))
        cmbHeikin.Items.Add(New GrapeCity.Win.Editors.ListItem("平均なし"))

    End Sub
End Class
