Module ModCustomOnePageReport
    Public Function OnePageReport(src As clsTrackObject) As clsTrackObject
        'Put All data in all tracks
        'Creates their own pens

        'In page track is on 1
        'Setup Graphics
        Dim StartDepth, EndDepth As Double
        Dim AllDataCurves() As clsDataCurve = src.AllDataCurves
        Dim curve As clsDataCurve
        Dim NewKey As String
        Dim TVDTrack As clsTrackItem = Nothing

        Dim StepSize As Double = src.StepSize

        Try
            'Find all Curves
            If AllDataCurves Is Nothing Then
                MsgBox("No log curves")
                Return Nothing
            End If

            'Find Start and Stop depths
            src.FindDepthLimits(StartDepth, EndDepth)

            'Get temporary Template
            Dim TrackObject As clsTrackObject = LoadWellPathTemplate(StartDepth, EndDepth, StepSize)

            'Check if Template is valid
            If TrackObject Is Nothing Then
                Return Nothing
            End If

            'Check if tracks are Valid
            Dim AllTracks() As clsTrackItem = TrackObject.AllTrackItems
            If AllTracks Is Nothing Then
                MsgBox("No tracks")
                Return Nothing
            End If

            'Delete all Data from all tracks
            For Each track As clsTrackItem In AllTracks
                If Not track Is Nothing Then
                    Dim trackcurves() As clsDataCurve = track.GetAllDataCurves
                    'Check if tracks ar Ok
                    If Not trackcurves Is Nothing Then
                        For Each trackcurve As clsDataCurve In trackcurves
                            'Check If Curve is OK
                            If Not trackcurve Is Nothing Then
                                For Each curve In AllDataCurves
                                    If Not curve Is Nothing Then
                                        'Exclude Depth
                                        If Not TypeOf curve.NullData Is clsDepthData Then
                                            ' All other Data
                                            If curve.DataName = trackcurve.DataName Then
                                                'Delete Curve From Template
                                                trackcurve.Track = Nothing
                                                track.Remove(trackcurve.DataKey)

                                                NewKey = track.GetNewDataKey
                                                curve.Track = track
                                                curve.DataKey = NewKey
                                                track.Item(curve.DataKey) = curve
                                                If curve.DataName.ToUpper = "TVD" Then
                                                    TVDTrack = track
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            Next

            'Add all curves which already have not been added
            'But do not add to TVD track
            If Not TVDTrack Is Nothing Then
                For Each curve In AllDataCurves
                    If Not curve Is Nothing Then
                        If curve.DataName.ToUpper <> "TVD" And (curve.DataName.ToUpper.Contains("TVD")) Then

                            NewKey = TVDTrack.GetNewDataKey
                            curve.Track = TVDTrack
                            curve.DataKey = NewKey

                            TVDTrack.Item(curve.DataKey) = curve
                        End If
                    End If
                Next
            End If

            Return TrackObject


        Catch ex As Exception
            Console.WriteLine("Error occured")
            ModErrorlog.ErrorEvent(ex)
            Return Nothing
        End Try



    End Function
    Private Function LoadWellPathTemplate(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal Stepsize As Double) As clsTrackObject
        'Loads a template to make One page report
        Dim FullFileName As String = My.Application.Info.DirectoryPath + "\templates\wellpath.htgp"


        Dim twlkFiles As New OpenFileDialog
        ' The folder's own case and both cases of the extension: mono's file dialog matches case.
        twlkFiles.InitialDirectory = My.Application.Info.DirectoryPath & "\Templates"
        twlkFiles.Filter = "Template (wellpath*.HTGP)|wellpath*.htgp;wellpath*.HTGP"
        Dim twlkFileRes As DialogResult = twlkFiles.ShowDialog()

        If twlkFileRes = Windows.Forms.DialogResult.Cancel Then
            Return Nothing
        End If

        FullFileName = twlkFiles.FileName

        If My.Computer.FileSystem.FileExists(FullFileName) = False Then
            MsgBox("Wellpath template not found")
            Return Nothing
        End If

        'Streaming binary file
        Dim Binformatter As System.Runtime.Serialization.IFormatter
        Dim TrackObject As clsTrackObject
        Dim WellHeader As clsWellProject

        Binformatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter


        Dim readfile As New IO.FileStream(FullFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Try

            Binformatter.Binder = New clsGPFileChecker
            WellHeader = Binformatter.Deserialize(readfile)
            readfile.Close()

            TrackObject = WellHeader(ModConstants.WELL_TRACKS)

        Catch ex As Exception
            readfile.Close()
            MsgBox(ex.Message)
            ModErrorlog.ErrorEvent(ex)

            Return Nothing
        End Try

        readfile.Close()

        'Update Step Size
        TrackObject.StepSize = Stepsize

        'Mods To adjust for scale
        InitTemplate(TrackObject, StartDepth, EndDepth)


        Return TrackObject

    End Function
End Module
