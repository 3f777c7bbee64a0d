Option Strict On
Option Explicit On

Public Class frmMultipleEdits

    Private Const SCROLLBAR_SCALE As Integer = 100

    Private m_Tracks As clsTrackObject

    Private Resolution As Integer
    '' to enable the chilren to make custom sized forms
    Private m_Top As Integer = 40
    Private m_Left As Integer = 215
    '' Passed vars
    Private m_StepSize As Double

    '' DPI for fonts
    Private m_DPIx As Double

    Public Property DPIx() As Double
        Get
            Return m_DPIx
        End Get
        Set(ByVal Value As Double)
            m_DPIx = Value
        End Set
    End Property
    ''' <summary>
    ''' DPIx must be set before this call, because ClearUserControls scales the first column by it.
    ''' </summary>
    Public Sub Let_AllTracks(ByRef AllTracks As clsTrackObject)
        m_Tracks = AllTracks
        m_StepSize = m_Tracks.StepSize     ' set the line depth by the step size of the log
        ClearUserControls()
        InitGui()
    End Sub

    Private Sub InitGui()
        Dim DCurves() As clsDataCurve = m_Tracks.AllDataCurves
        Dim I As Int32
        '' clear the list box
        chkItemsToEdit.Items.Clear()
        ' Items stay clsDataCurve objects, which PopulateGui reads back from CheckedItems.
        chkItemsToEdit.DisplayMember = "DataName"
        I = 0
        '' load the curves
        While Not DCurves(I) Is Nothing
            '' Only for numeric data
            If DCurves(I).IsDataNumeric Then
                chkItemsToEdit.Items.Add(DCurves(I))
            End If

            I = I + 1
        End While

    End Sub

    '' UPDATE THE GUI ACCORDING TO THE CURRENT SCROLLBAR LOCATION

    Private Sub UpdateScreen(ByVal StartDepth As Double)
        '' the scroll bar is updated and the start depth is passed as param
        Dim dtStepSize As Double

        Dim Ctrl As Control
        Dim Num As Int32 '' for identifying the controls
        Dim Depth As Double

        dtStepSize = m_Tracks.StepSize
        If dtStepSize = 0 Then
            dtStepSize = CDbl(1)
        End If

        Depth = StartDepth

        For Each Ctrl In Me.Controls
            '' if its a label then update the depth or line number
            If TypeOf Ctrl Is Label Then
                '' get the identifying tag
                Num = CInt((Ctrl.Tag))
                If Num > 0 Then
                    ' Row n shows StartDepth plus (n - 1) steps of Resolution, scaled back from
                    ' scrollbar units; labels tagged -1 are headings and are skipped.
                    Ctrl.Text = LabelText(Depth + CDbl(((Num - 1) * Resolution)) / 100)
                End If


            End If

        Next
    End Sub
    Private Function LabelText(ByVal Arg As Double) As String
        Return Format(Arg, "####0.00")
    End Function

    Private Sub SetResolution(ByVal Index As Int32)
        '' set the scroll bar smallchanges and large changes according to the resolution
        '' scrl value 'is 100 times the actual value

        Select Case Index
            Case 0
                ' Scrollbar units are 100 times depth, so with StepSize 0.5 this gives 50, and the
                ' 5-per-line case gives 10.
                Resolution = CInt(100 * m_StepSize / CDbl(1))
                '' set the scroll bars small and large changes
                ScrlData.SmallChange = Resolution
                ScrlData.LargeChange = 10 * Resolution
            Case 1
                Resolution = CInt(100 * m_StepSize / CDbl(2))
                '' set the scroll bars small and large changes
                ScrlData.SmallChange = Resolution
                ScrlData.LargeChange = 10 * Resolution
            Case 2
                Resolution = CInt(100 * m_StepSize / CDbl(5))
                '' set the scroll bars small and large changes
                ScrlData.SmallChange = Resolution
                ScrlData.LargeChange = 10 * Resolution

            Case 3
                Resolution = CInt(100 * m_StepSize / CDbl(10))
                '' set the scroll bars small and large changes
                ScrlData.SmallChange = Resolution
                ScrlData.LargeChange = 10 * Resolution


        End Select

        '' update ' this is only for the starting value
        If Resolution > 0 Then
            ScrlData.Value = CInt((ScrlData.Value / CDbl(Resolution))) * Resolution
        End If

        UpdateScreen(ScrlData.Value / 100)


    End Sub

    Private Sub cmbDataResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDataResolution.SelectedIndexChanged
        SetResolution(cmbDataResolution.SelectedIndex)
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Form1.UpdateCurvesOnly()
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.UpdateScreen()
        Me.Close()
    End Sub

    Private Sub ScrlData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScrlData.ValueChanged
        ' Mono raises ValueChanged already when InitializeComponent sets Minimum, before any tracks
        ' are given.
        If m_Tracks Is Nothing Then Exit Sub
        UpdateScreen(ScrlData.Value / 100)
        UpdateLog()
    End Sub

    Private Sub chkItemsToEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkItemsToEdit.MouseUp
        '' clear all the user controls and recreate them
        ClearUserControls()
        PopulateGui()
        ' Runs after the columns are rebuilt so labels and snapping reflect the current
        ' resolution.
        SetResolution(cmbDataResolution.SelectedIndex)
    End Sub

    Private Sub ClearUserControls()
        '' probably not necessary but I am tired of working on this program
        Dim Ctrl As Control
        Dim Res As Boolean = False
        While Res = False
            Res = True
            ' Removing a control while enumerating Controls invalidates the enumerator, so leave
            ' the loop after each removal and rescan until a full pass removes nothing.
            For Each Ctrl In Me.Controls
                If TypeOf Ctrl Is usrDataEntry Then
                    Me.Controls.Remove(Ctrl)
                    Ctrl.Dispose()
                    Res = False
                    Exit For
                End If
            Next
        End While

        ' Resets the width that PopulateGui grows for each extra column.
        Me.Width = 317
        m_Left = CInt((215 * m_DPIx / 96))

    End Sub
    Private Sub PopulateGui()
        Dim DC As clsDataCurve
        Dim UC As usrDataEntry

        '' THE FIRST LEFT IS 
        m_Left = CInt((215 * m_DPIx / 96))
        ''' POPULATE ONE EACH
        For Each DC In chkItemsToEdit.CheckedItems
            UC = New usrDataEntry
            UC.Left = m_Left
            '' and also SCale the rest of the controls
            UC.Top = CInt((40 * m_DPIx / 96))
            UC.Height = CInt((321 * m_DPIx / 96))
            UC.Width = CInt((74 * m_DPIx / 96))
            UC.Visible = True
            '' ASSIGN OTHER GUI ITEMS
            '' the datascrollbar
            UC.DataScrollBar = ScrlData
            UC.DataResolution = cmbDataResolution
            UC.Let_DataOKButton(btnOK)
            UC.Let_DataCurve(DC)
            Me.Controls.Add(UC)

            '' add to the width of the form if appropriate
            If (m_Left + UC.Width) >= ScrlData.Left Then

                Me.Width = Me.Width + CInt((75 * m_DPIx / 96))
            End If
            ' Columns are 75 units apart at 96 DPI, e.g. 94 at 120 DPI.
            m_Left = m_Left + CInt((75 * m_DPIx / 96))
        Next
    End Sub

    Private Sub GotoDepth(ByVal Depth As Double)
        '' Do this by changing the scrollbar value
        '' the scrollbar value is 100 times the depth
        Dim ScrlVal As Int32
        ' Truncates to the row at or above the typed depth, e.g. 103.27 with Resolution 10 gives
        ' 10327 / 10 = 1032.7, Fix gives 1032, so the value is 10320.
        ScrlVal = CInt((Fix((Depth * 100) / Resolution + CDbl(0.005))) * Resolution)
        If ScrlVal < ScrlData.Minimum Then
            ScrlData.Value = ScrlData.Minimum
        ElseIf ScrlVal > (ScrlData.Maximum - ScrlData.LargeChange) Then
            ScrlData.Value = ScrlData.Maximum - ScrlData.LargeChange
        Else
            ScrlData.Value = ScrlVal
        End If
    End Sub

    Private Sub UpdateLog()
        Form1.UpdateCurvesOnly()
    End Sub

    Private Sub btnGotoDepth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGotoDepth.Click
        '' Go to the asked depth
        '' first make sure there are some checked items
        If chkItemsToEdit.CheckedItems.Count = 0 Then
            MsgBox("Select some curves to edit")
            Return
        End If

        Dim Dpth As Double = 0

        '' prompt the user ' the standard input box needed
        Dpth = CDbl(Val(InputBox("Enter the depth you want to go to.")))

        GotoDepth(Dpth)
    End Sub
End Class
