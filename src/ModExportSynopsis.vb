' Builds a plain-text well synopsis from header values read through an IControlLookUp, then writes
' it out as RTF. Each section is appended to a StringBuilder as a fixed 24-column label followed
' by its values. Each label is also recorded in the Casing array. The text is then loaded into an
' off-screen RichTextBox, set in Courier New, and each recorded label is found and made bold
' before the box saves the RTF file.
Imports System.Text

Module ModExportSynopsis
   Public Sub ExportSynopsis(ByVal RootDir As String, ByVal HDR As IControlLookUp, ByVal Project As String, ByVal DestDir As String)
      Dim CL As String = "  "
      Dim Location As String
      Dim Casing(100) As String
      Dim Ws, Cs, Cd, Cf, File, Extra As String
      Dim First As Boolean
      Dim MUDtype, MUDFrom, MUDTo As String
      Dim DSTtype, DSTco, DSTFm, DSTFr, DSTT, DSTFlw, DSTFr1, DstRec, DSTEx, DSTFm1 As String
      Dim CoreCut, CoreRec, CorePct, txt, CoreFr, CoreT, CoreType, CoreForm As String
      Dim Hole As Integer
      Dim Cs1, Cs2, Cs3 As String

      Dim SyO As New StringBuilder
      Dim OpName, OpFrom, OpTo As String
      Dim LOG As New RichTextBox
      Dim RunNo, RunType, RunFrom, RunTo, RunSuite, RunPrn, RunComment As String
      Dim KBC, GLC, RTC As String
      Dim U As String()

      ' U(0) is the depth unit and U(1) the size unit. Only an hdrUnit of METER, in any case,
      ' selects metric; any other value falls through to feet and inches.
      If HDR.Item("hdrUnit").ToUpper = "METER" Then
         U = {"m", "mm"}   'for meters
      Else
         U = {"ft", "inch"}  'for feet
      End If
      CL = "  "
      '*** CREATE EXPORT DIRECTORY ********************************************   

      If Not My.Computer.FileSystem.DirectoryExists(RootDir & "\ExportData") Then
         My.Computer.FileSystem.CreateDirectory(RootDir & "\ExportData")
      End If
      ' File is always written under RootDir\ExportData. Extra is a second copy in DestDir, or the
      ' same path when DestDir is blank, in which case the same file is simply saved twice.
      File = RootDir & "\ExportData\" & Project & "_Synopsis.rtf"
      If DestDir.Trim = "" Then
         Extra = File
      Else
         If Not DestDir.EndsWith("\") Then DestDir = DestDir & "\"
         Extra = DestDir & Project & "_Synopsis.rtf"
      End If
      SyO.AppendLine("                            SYNOPSIS")
      SyO.AppendLine(CL)
      SyO.AppendLine(CL)
      ' Labels are padded to 24 characters and continuation rows start with 24 spaces, so values
      ' line up in the monospaced font applied later.
      SyO.AppendLine("OPERATOR                " & HDR.Item("txtCompany"))
      ' Casing collects the label texts that are bolded at the end; an index left unset stays
      ' Nothing and is skipped by the bolding loop.
      Casing(0) = "OPERATOR"

      SyO.AppendLine(CL)
      SyO.AppendLine("WELLNAME                " & HDR.Item("txtWellName"))
      Casing(1) = "WELLNAME"

      SyO.AppendLine(CL)
      SyO.AppendLine("UWI                     " & HDR.Item("txtUWI"))
      Casing(2) = "UWI"

      SyO.AppendLine(CL)
      Location = WellLocation(HDR)
      SyO.AppendLine("LOCATION                " & Location)
      Casing(3) = "LOCATION"

      SyO.AppendLine(CL)
      SyO.AppendLine("SURF. CO-ORDINATES      " & HDR.Item("txtWC1"))
      Casing(4) = "SURF. CO-ORDINATES"

      ' A second coordinate line is added, aligned under the first, only when txtWC2 has text.
      If HDR.Item("txtWC2").Trim <> "" Then SyO.AppendLine("                        " & HDR.Item("txtWC2"))

      SyO.AppendLine(CL)
      SyO.AppendLine("FIELD                   " & HDR.Item("txtField"))
      Casing(5) = "FIELD"

      SyO.AppendLine(CL)
      Location = "PROVINCE                "
      ' This label is stored with its trailing padding spaces, so the later search must match the
      ' padded text.
      Casing(6) = Location
      SyO.AppendLine(Location & HDR.Item("txtProvince"))

      SyO.AppendLine(CL)
      SyO.AppendLine("AFE NUMBER              ")
      Casing(7) = "AFE NUMBER"
      ' Unlike most fields, the AFE value goes on the line after its label.
      SyO.AppendLine(HDR.Item("txtAFE"))

      SyO.AppendLine(CL)
      SyO.AppendLine("LICENCE NUMBER          " & HDR.Item("txtLicense"))
      Casing(8) = "LICENCE NUMBER"

      SyO.AppendLine(CL)
      ' AppendLine ends the K.B. line here, so any G.L. and R.T. values form their own following
      ' line, which the vbCrLf below terminates.
      SyO.AppendLine("ELEVATIONS              K.B. " & HDR.Item("txtKB") & U(0) & "  ")
      Casing(9) = "ELEVATIONS"
      If HDR.Item("txtGL").Trim <> "" Then SyO.Append("G.L. " & HDR.Item("txtGL") & U(0) & "  ")
      If HDR.Item("txtRT").Trim <> "" Then SyO.Append("R.T. " & HDR.Item("txtRT") & U(0))
      SyO.Append(vbCrLf)

      SyO.AppendLine(CL)
      SyO.AppendLine("SPUD DATE               " + HDR.Item("dtpSpudDate1") + " " + HDR.Item("dtpSpudTime1"))
      Casing(10) = "SPUD DATE"

      SyO.AppendLine(CL)
      SyO.AppendLine("T.D. DATE               " + HDR.Item("dtpTDDate1") + " " + HDR.Item("dtpTDTime1"))
      Casing(11) = "T.D. DATE"

      SyO.AppendLine(CL)
      SyO.AppendLine("CONTRACTOR              ")
      Casing(12) = "CONTRACTOR"
      SyO.AppendLine(CL)

      ' First marks that no row of this group has been printed yet. The first qualifying row gets
      ' the label and later rows get blank padding. The closing blank line is added only if some
      ' row was printed.
      First = True
      For Hole = 1 To 8
         Cs = HDR.Item("txtHoleSize" & Hole.ToString.Trim)
         Cs1 = HDR.Item("txtHoleSizeFrom" & Hole.ToString.Trim)
         Cs2 = HDR.Item("txtHoleSizeTo" & Hole.ToString.Trim)
         ' Only rows with a numeric size are listed. For example, in meters, size 200, from 0 and
         ' to 350 give "From: 0m to 350m MD 200mm".
         If IsNumeric(Cs) Then
            If First Then
               SyO.Append("HOLE SIZE               ")
            Else
               SyO.Append("                        ")
            End If
            First = False
            Cf = "From: " & Cs1 & U(0) & " to " & Cs2 & U(0) & " MD " & Cs & U(1)
            SyO.AppendLine(Cf)
         End If
      Next
      If Not First Then SyO.AppendLine(CL)

      SyO.AppendLine("COLLARS                 ")
      Casing(14) = "COLLARS"
      SyO.AppendLine(CL)
      First = True
      For Hole = 1 To 8
         Ws = HDR.Item("txtCasingSize" & Hole.ToString.Trim)
         Cs = HDR.Item("txtCasingFrom" & Hole.ToString.Trim)
         Cs3 = HDR.Item("txtCasingTo" & Hole.ToString.Trim)
         ' Casing rows use the same numeric-size test and line format as hole sizes.
         If IsNumeric(Ws) Then
            If First Then
               SyO.Append("CASING                  ")
            Else
               SyO.Append("                        ")
            End If
            First = False
            Cf = "From: " & Cs & U(0) & " to " & Cs3 & U(0) & " MD " & Ws & U(1)
            SyO.AppendLine(Cf)
         End If
      Next
      If Not First Then SyO.AppendLine(CL)
      SyO.Append("MUD COMPANY             ")
      Casing(16) = "MUD COMPANY"
      SyO.AppendLine(HDR.Item("txtMudCompany"))
      SyO.AppendLine(CL)
      First = True
      For Hole = 1 To 3
         MUDtype = HDR.Item("txtMudType" & Hole.ToString.Trim)
         ' The unit is appended before the type check, so a listed mud row shows the unit even
         ' when its depth fields are blank.
         MUDFrom = HDR.Item("txtMudFrom" & Hole.ToString.Trim) & U(0)
         MUDTo = HDR.Item("txtMudTo" & Hole.ToString.Trim) & U(0)
         If MUDtype.Trim <> "" Then
            If First Then
               SyO.Append("MUD TYPE                ")
            Else
               SyO.Append("                        ")
            End If
            First = False
            SyO.AppendLine(MUDtype & " From " & MUDFrom & " to " & MUDTo)
         End If
      Next
      Casing(17) = "MUD TYPE"
      If Not First Then SyO.AppendLine(CL)

      '*** CORES *************************************************************************************************
      SyO.AppendLine("CORE COMPANY            ")
      SyO.AppendLine(CL)
      Casing(18) = "CORE COMPANY"

      First = True
      For Hole = 1 To 20
         CoreType = HDR.Item("txtCoreType" & Hole.ToString.Trim)
         CoreForm = HDR.Item("txtCoreFormation" & Hole.ToString.Trim)
         CoreFr = HDR.Item("txtCoreFrom" & Hole.ToString.Trim)
         CoreT = HDR.Item("txtCoreTo" & Hole.ToString.Trim)
         CoreCut = HDR.Item("txtCoreCut" & Hole.ToString.Trim)
         CoreRec = HDR.Item("txtCoreRecovered" & Hole.ToString.Trim)
         CorePct = HDR.Item("txtCoreComments" & Hole.ToString.Trim)
         ' A core is listed only while its formation has text. The first empty formation ends the
         ' loop, so cores after a gap are not printed.
         If CoreForm.Trim <> "" Then
            If First Then
               SyO.Append("CORE RECORD             ")
               Casing(19) = "CORE RECORD"

               First = False
            Else
               SyO.Append("                        ")
            End If
            SyO.AppendLine("Core type: " & CoreType)
            ' Each core is numbered by its slot index, followed by its interval and the cut and
            ' recovered lengths.
            SyO.AppendLine("                        " & Hole.ToString.Trim & ") " & CoreForm & "  From  " & CoreFr & " " & U(0) & "  to " & CoreT & " " & U(0))
            SyO.AppendLine("                        Cut " & CoreCut & " " & U(0) & "  Recovered " & CoreRec & " " & U(0))
         Else
            Exit For
         End If
      Next Hole
      If Not First Then SyO.AppendLine(CL)

      First = True
      For Hole = 1 To 10
         DSTFr = HDR.Item("txtDSTFrom" & Hole.ToString.Trim)
         DSTT = HDR.Item("txtDSTTo" & Hole.ToString.Trim)
         DSTco = HDR.Item("txtDSTCompany" & Hole.ToString.Trim)
         DSTtype = HDR.Item("txtDSTType" & Hole.ToString.Trim)
         DSTFm = HDR.Item("txtDSTFormation" & Hole.ToString.Trim)
         DSTFlw = HDR.Item("txtDSTFlow" & Hole.ToString.Trim)
         DstRec = HDR.Item("txtDSTRecovery" & Hole.ToString.Trim)

         ' A test is listed when its From depth is numeric. Blank slots are skipped without ending
         ' the loop, unlike cores.
         If IsNumeric(DSTFr.Trim) Then
            If First Then
               First = False
               ' The company and DST RECORD header lines are written once, just before the first
               ' listed test. This company line reads the unnumbered txtDSTCompany key.
               SyO.AppendLine("DST COMPANY             " & HDR.Item("txtDSTCompany"))
               Casing(20) = "DST COMPANY"

               SyO.AppendLine(CL)
               SyO.AppendLine("DST RECORD              ")
               Casing(21) = "DST RECORD"
            End If
            SyO.Append("                        Type: " & DSTtype)
            SyO.AppendLine("  Formation: " & DSTFm & "  From: " & DSTFr & " " & U(0) & "  to: " & DSTT & " " & U(0))
            SyO.AppendLine("                        Flow: " & DSTFlw)
            SyO.AppendLine("                        Recovery:  " & DstRec)
         End If
      Next Hole
      If Not First Then SyO.AppendLine(CL)

      First = True
      For Hole = 1 To 20
         OpName = HDR.Item("txtRunCompany" & Hole.ToString.Trim)
         OpFrom = HDR.Item("txtRunFrom" & Hole.ToString.Trim)
         OpTo = HDR.Item("txtRunTo" & Hole.ToString.Trim)
         RunSuite = HDR.Item("txtRunLogSuite" & Hole.ToString.Trim)
         RunComment = HDR.Item("txtRunComment" & Hole.ToString.Trim)

         ' A wireline run is listed when its log suite has text. The run number printed is the
         ' slot index, so skipped slots leave gaps in the numbering.
         If RunSuite.Trim <> "" Then
            If First Then
               First = False
               SyO.Append("WIRELINE RECORD         ")
               Casing(22) = "WIRELINE RECORD"

            Else
               SyO.Append("                        ")
            End If
            SyO.AppendLine("Company: " & OpName & "  Run " & Hole.ToString.Trim)
            SyO.AppendLine("                        Interval:  From " & OpFrom & " " & U(0) & " to " & OpTo & " " & U(0))
            SyO.AppendLine("                        Log Suite: " & RunSuite)

         End If
      Next Hole
      If Not First Then SyO.AppendLine(CL)

      SyO.AppendLine("DRILLING SUPERVISION    ")
      Casing(23) = "DRILLING SUPERVISION"
      SyO.AppendLine(CL)
      First = True
      ' The DST variables are reused here for personnel name and interval. From and To already
      ' carry the unit before the name check.
      For Hole = 1 To 4
         DSTco = HDR.Item("txtPersonnel" & Hole.ToString.Trim)
         DSTFr = HDR.Item("txtPersonnelFrom" & Hole.ToString.Trim) & U(0)
         DSTT = HDR.Item("txtPersonnelTo" & Hole.ToString.Trim) & U(0)
         If DSTco.Trim <> "" Then
            If First Then
               First = False
               SyO.Append("GEOLOGICAL SUPERVISION  ")
               Casing(24) = "GEOLOGICAL SUPERVISION"
            Else
               SyO.Append("                        ")
            End If
            SyO.Append(DSTco & "  ")
            SyO.AppendLine(DSTFr & " to " & DSTT)
         End If
      Next Hole
      If Not First Then SyO.AppendLine(CL)

      SyO.AppendLine("TOTAL DEPTH             " + HDR.Item("hdrWellEnd") & U(0))
      Casing(25) = "TOTAL DEPTH"
      ' SYNOPSIS is added so the title line is bolded as well.
      Casing(26) = "SYNOPSIS"
      ' The RichTextBox is never shown. It only turns the text into formatted RTF.
      LOG.Text = SyO.ToString
      ' Setting Font while everything is selected makes Courier New 12 the base for the whole text
      ' before any bolding.
      LOG.SelectAll()
      Dim BaseFont As New Font("Courier New", 12, FontStyle.Regular)
      Dim BoldFont As New Font("Courier New", 12, FontStyle.Bold)
      LOG.Font = BaseFont
      LOG.DeselectAll()

      For Hole = 0 To 26
         If Casing(Hole) IsNot Nothing Then
            If Casing(Hole) <> "" Then
               ' Find searches from the start of the text, so only the first occurrence of each
               ' label is bolded. The found text stays selected for the SelectionFont change.
               LOG.Find(Casing(Hole))
               LOG.SelectionFont = BoldFont
               LOG.DeselectAll()
            End If
         End If
      Next
      ' Both saves write RTF. Extra is saved first, then the ExportData copy.
      LOG.SaveFile(Extra, RichTextBoxStreamType.RichText)
      LOG.SaveFile(File, RichTextBoxStreamType.RichText)
      ' The box and both fonts are disposed once the files are written.
      LOG.Dispose()
      BaseFont.Dispose()
      BoldFont.Dispose()

   End Sub

End Module
