' Declares the state Form1's other parts share (track, scale, header, attribute and selection
' objects, a list of clsTrackObject, font and colour defaults, and Boolean mode flags), along with
' a constructor that calls InitializeComponent and a Dispose override that releases the components
' container.
Option Explicit On
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Dim WorkString As New StringBuilder
    Dim MyCurveAttributes As clsAttributes = New clsAttributes
    Dim MyScales As clsScaleObject = New clsScaleObject
    Dim AllTracks As clsTrackObject = New clsTrackObject
    Dim Header As IControlLookUp = New clsGPXHeader
    Dim SelectedSymbols As clsAllSelectedItems = New clsAllSelectedItems
    Dim WithEvents Updater As clsMessages = New clsMessages
    Dim CollUndoLastChanges As List(Of clsTrackObject) = New List(Of clsTrackObject)
    Dim CreateTIFFBitmap As Boolean = False
    Dim m_LastSavedFileName As String = ""
    Dim CurrentFont As New Font("Arial", 10, FontStyle.Regular)
    Dim CurrentColor As Color = Color.Black
    ''' <summary>
    ''' Delegates are bound in field initializers, so Deleg and NewUndo exist before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim Deleg As LabelToText = AddressOf GenericLabelDoubleClick
    Dim RulerEnable As Boolean = False
    Dim MouseDownEvent As Boolean = False
    Dim DrawArrow As Boolean = False
    Dim EditDataCurveAtDepth As Double = 0
    Dim MultiSelect As Boolean = False
    Dim pBusy As Boolean = False

    Dim NewUndo As New UndoDelegate(AddressOf CallAsynchUndo)

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components may be Nothing, and it is only released on the explicit-dispose path, not
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Dispose still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
