' Dialog that writes one lithology name into a depth range of a lithology curve. The caller sets
' AllTracks, which records the step size and lists the candidate curves, and sets Lithology, the
' curve to edit. Loading the form fills the lithology list and clears the inputs. Fill snaps both
' depths to the step grid, then writes the choice into the upper and lower fields of each depth in
' the range.
Imports System.Windows.Forms

Public Class frmFillLitho

    Private m_TrackObject As clsTrackObject
    Private m_StepSize As Double
    Private m_Litho As clsDataCurve
    ''' <summary>
    ''' Holds the chosen lithology name; the Delete entry is replaced by an empty string before
    ''' writing.
    ''' </summary>
    Private m_FillValue As String

    Public Property AllTracks() As clsTrackObject
        Get
            Return m_TrackObject
        End Get
        Set(ByVal Value As clsTrackObject)

            ' The list is cleared even when Value is Nothing, so a null track leaves no stale
            ' curve names.
            cmbSelectedCurve.Items.Clear()
            m_TrackObject = Value
            If Value IsNot Nothing Then
                m_StepSize = m_TrackObject.StepSize
                Call InitCurveComboBox()
            End If

        End Set

    End Property

    Public Property Lithology() As clsDataCurve
        Get
            Return m_Litho
        End Get
        Set(ByVal Value As clsDataCurve)

            m_Litho = Value

        End Set
    End Property

    Private Sub InitCurveComboBox()

        Dim aCurve As clsDataCurve
        Dim allCurves() As clsDataCurve

        allCurves = m_TrackObject.AllDataCurves
        For Each aCurve In allCurves
            If aCurve Is Nothing Then
                Continue For
            End If
            ' Only numeric curves on tracks whose grid is a clsDrawLitho are offered as targets.
            If TypeOf aCurve.Track.Grid Is clsDrawLitho Then
                If aCurve.IsDataNumeric Then
                    cmbSelectedCurve.Items.Add(aCurve.DataName)
                End If
            End If
        Next

    End Sub

    Private Sub InitLithologyComboBox()

        cmbLithology.Items.Clear()
        ' Sorted is True, so the list shows alphabetically and the grouping of the Add calls below
        ' has no effect on order.
        cmbLithology.Sorted = True
        With cmbLithology.Items
            .Add("Breccia")
            .Add("Conglomerate")
            .Add("Sandstone")
            .Add("Siltstone")
            '
            .Add("ShaleMedium")
            .Add("ShaleBlack")
            .Add("ShaleLight")
            .Add("ShaleDark")
            .Add("ShaleColored")
            .Add("ShaleBrown")
            .Add("ShaleRed")
            '
            .Add("ClaystoneGrey")
            .Add("ClaystoneColored")
            .Add("ClaystoneBrown")
            .Add("Bentonite")
            '
            .Add("ChertLight")
            .Add("ChertDark")
            '
            .Add("MarlstoneCalcareous")
            .Add("MarlstoneDolomitic")
            '
            .Add("LimestoneMud.")
            .Add("LimestoneGrain.")
            '
            .Add("DolomitePrimary")
            .Add("DolomiteSecondary")
            .Add("Siderite")
            '
            .Add("AnhydritePrimary")
            .Add("AnhydriteSecondary")
            .Add("Gypsum")
            '
            .Add("Salt")
            .Add("Sylvite")
            .Add("Carnallite")
            .Add("Halite")
            '
            .Add("Coal")
            .Add("CoalIbd.")
            '
            .Add("IgneousBasic")
            .Add("IgneousAcidic")
            .Add("Tuff")
            .Add("WeldedTuff")
            '
            .Add("Metamorphic")
            .Add("Karst")
            .Add("NoSample")
            '
            .Add("NotInterpretable")
            .Add("Questionable")
            .Add("Unconformity")
            '

            .Add("Delete")

        End With

        ' Each load starts with no selection and empty depth boxes, so Fill returns early until
        ' the user chooses again.
        cmbLithology.SelectedIndex = -1
        cmbSelectedCurve.SelectedIndex = -1
        cmbLithology.Text = ""
        cmbSelectedCurve.Text = ""
        txtStartDepth.Text = ""
        txtStopDepth.Text = ""

    End Sub

    Private Sub frmFillLitho_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call InitLithologyComboBox()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub btnFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFill.Click

        Dim aCurveName As String
        Dim aDepth As Double = 0
        Dim stopDepth As Double
        Dim aLithoData As clsLithoData
        Dim startDepth As Double = 0

        stopDepth = 0
        aLithoData = Nothing
        aCurveName = ""

        ' Missing target curve or selections end the fill silently, with no message.
        If m_Litho Is Nothing Then
            Return
        End If
        If cmbLithology.SelectedIndex < 0 Then
            Return
        End If
        If cmbSelectedCurve.SelectedIndex < 0 Then
            Return
        End If

        m_FillValue = cmbLithology.SelectedItem.ToString

        ' Upper-casing makes the TVD test case-insensitive and fixes the case of the field-name
        ' suffix used below.
        aCurveName = cmbSelectedCurve.SelectedItem.ToString.ToUpper

        If IsNumeric(txtStartDepth.Text) Then
            startDepth = Val(txtStartDepth.Text)
            ' Snaps down to a step multiple; with step 0.5 and input 10.3, 20.6 + 0.005 truncates
            ' to 20, giving 10.0.
            startDepth = Fix(startDepth / m_StepSize + 0.005) * m_StepSize
        Else
            MsgBox("Start depth must be a number.")
            Exit Sub
        End If

        If IsNumeric(txtStopDepth.Text) Then
            stopDepth = Val(txtStopDepth.Text)
            ' Snaps down, then backs off one step, so the sample at the snapped stop depth is not
            ' written; step 0.5 and input 12.2 give 12.0 - 0.5 + 0.005 = 11.505, so the last value
            ' written is 11.5. The 0.005 keeps rounding error from dropping that last step.
            stopDepth = Fix(stopDepth / m_StepSize + 0.005) * m_StepSize - m_StepSize + 0.005
        Else
            MsgBox("Stop depth must be a number.")
            Exit Sub
        End If
        If m_FillValue.ToUpper = "DELETE" Then
            m_FillValue = ""
        End If
        ' If the stop falls below the start, the loop body never runs, yet Done is still shown.
        For aDepth = startDepth To stopDepth Step m_StepSize
            ' Depths that fail this check on the curve are skipped without notice.
            If m_Litho(aDepth) Then
                aLithoData = m_Litho.Item(aDepth)
                ' TVD writes the plain ULitho/LLitho fields; any other curve writes fields
                ' suffixed with its upper-cased name.
                If aCurveName = "TVD" Then
                    aLithoData.Item("ULitho") = m_FillValue
                    aLithoData.Item("LLitho") = m_FillValue
                Else
                    aLithoData.Item("ULitho_" & aCurveName) = m_FillValue
                    aLithoData.Item("LLitho_" & aCurveName) = m_FillValue
                End If

            End If
        Next
        MsgBox("Done")

    End Sub

End Class
