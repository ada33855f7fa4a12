' Checks at startup whether the program may run on this machine, and sets DEMO and DataOK. ZASHITA
' takes a key from DecryptKod and folds it, along with the processor and motherboard IDs, into the
' 40-symbol alphabet in MasGOT. It then compares them with the five fields that DecryptKeyFile
' decodes from the key file beside the executable. When that file is missing, it first copies one
' in from somewhere under the parent folder. It also refuses keys listed in MASpolzov, which
' POLZOV fills and so must run first, and refuses an end date already passed by the local clock or
' by dataSEG. Each refusal closes Заставка and opens Form3 modally, most after an error box, then
' reaches KONEC, where RAZR = 1 ends the process.
Partial Public Class Первоначальная
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    Sub ZASHITA()
        Try
            ' vbSystemModal is added to 16, the critical-stop icon, in every MsgBox below, so each
            ' error box shows a stop icon and is system-modal.
            Dim VOP As Integer = vbSystemModal

            ' pidKEy and motKEy are declared here so both branches below can fill them with the
            ' folded processor and board IDs.
            Dim KEY As String = ""
            Dim pidKEy As String = ""
            Dim motKEy As String = ""
            Try
                ' DecryptKod fills KEY by reference; any exception it throws is swallowed and
                ' leaves KEY empty, which the next test treats the same as having no key.
                DecryptKod(KEY)
            Catch ex As Exception

            End Try

            ' With no key there is nothing to compare, so no message is shown; Exit Try leaves the
            ' outermost Try and control goes straight to KONEC.
            If KEY = "" Then
                Заставка.Close()
                Form3.ShowDialog()
                Exit Try
            End If

            Try
                Dim KEY2 As String = ""
                ' Folds KEY into the alphabet of MasGOT(0..39): each character, uppercased, is
                ' replaced by the matching table entry in the table's own form, or by R when
                ' nothing matches. For example, if only the second of three characters matches no
                ' entry, the result is entry, R, entry. The processor and board IDs are folded the
                ' same way below, so every comparison is between strings made only of these
                ' symbols.
                For VB As Integer = 0 To KEY.Length - 1
                    Dim SIM As String = ""
                    Try
                        Dim SS As Integer = 0
                        ' Only indexes 0 to 39 are searched, the same range DecryptKeyFile wraps
                        ' its decoded indexes into, so both sides share one alphabet.
                        For MG As Integer = 0 To 39
                            If KEY.Substring(VB, 1).ToUpper = MasGOT(MG) Then
                                SIM = MasGOT(MG)
                                SS = 1
                                Exit For
                            End If
                        Next
                        If SS = 0 Then
                            KEY2 = KEY2 + "R"
                        Else
                            KEY2 = KEY2 + SIM
                        End If
                    Catch ex As Exception

                    End Try
                Next
                ' From here on every comparison uses the folded key, never the raw one.
                KEY = KEY2
            Catch ex As Exception

            End Try

            ' Two nested handlers: an exception not caught further in closes the splash and opens
            ' Form3 instead of starting normally.
            Try
                Try

                    'Если файл уже есть

                    If System.IO.File.Exists(Application.StartupPath & "\Ключ ZENTATIX проект.bin") = True Then
                        'вскрыть и проверить
                        Dim KEY_PC As String = ""
                        Dim KEY_SERVEN_CPU As String = ""
                        Dim KEY_DATA_SERVER As String = ""
                        Dim KEY_DEMO As String = ""
                        Dim KEY_SERVEN_MB As String = ""
                        ' The five outputs start empty because DecryptKeyFile appends to them; in
                        ' order they receive the PC key, the processor ID, the end date, the demo
                        ' marker and the board serial.
                        DecryptKeyFile(KEY_PC, KEY_SERVEN_CPU, KEY_DATA_SERVER, KEY_DEMO, KEY_SERVEN_MB)

                        ' The key file must belong to this key and must carry a PC key, an end
                        ' date and a demo field; Or evaluates every operand, which is harmless
                        ' here since all are plain string tests.
                        If KEY.ToUpper <> KEY_PC Or KEY_PC = "" Or KEY_DATA_SERVER = "" Or KEY_DEMO = "" Then
                            MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                            Заставка.Close()
                            Form3.ShowDialog()
                            Exit Try
                        Else
                            Try
                                ' The Ссылка setting, uppercased and with spaces removed, must
                                ' also equal the PC key from the file; an exception while reading
                                ' the setting is swallowed and the checks continue.
                                If My.MySettings.Default.Ссылка.ToUpper.Replace(" ", "") <> KEY_PC Then
                                    MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                    Заставка.Close()
                                    Form3.ShowDialog()
                                    GoTo KONEC
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                ' Scans the blocklist that POLZOV fills and stops at the first
                                ' empty slot, so entries must be packed from index 0; an array
                                ' POLZOV never filled stops at once, because Nothing equals an
                                ' empty string in Visual Basic. Both the folded key and the Ссылка
                                ' setting are compared case-insensitively, and a match is reported
                                ' as an expired key. 3000 is the last index of MASpolzov.
                                For VB As Integer = 0 To 3000
                                    If MASpolzov(VB) = "" Then Exit For
                                    If KEY.ToUpper = MASpolzov(VB).ToUpper Then
                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                        Заставка.Close()
                                        Form3.ShowDialog()
                                        GoTo KONEC
                                    End If
                                    If My.MySettings.Default.Ссылка.ToUpper.Replace(" ", "") = MASpolzov(VB).ToUpper Then
                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                        Заставка.Close()
                                        Form3.ShowDialog()
                                        GoTo KONEC
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Try
                                ' A WMI failure is swallowed and leaves pidKEy empty; it then
                                ' folds to empty and fails against any non-empty processor field.
                                pidKEy = GetProcessorID.ToUpper.Replace(" ", "")
                            Catch ex As Exception

                            End Try

                            Try
                                Dim pKEY2 As String = ""
                                ' Same folding as for KEY, so the processor ID is compared in the
                                ' MasGOT alphabet, with unmatched characters turned into R.
                                For VB As Integer = 0 To pidKEy.Length - 1
                                    Dim SIM As String = ""
                                    Try
                                        Dim SS As Integer = 0
                                        For MG As Integer = 0 To 39
                                            If pidKEy.Substring(VB, 1).ToUpper = MasGOT(MG) Then
                                                SIM = MasGOT(MG)
                                                SS = 1
                                                Exit For
                                            End If
                                        Next
                                        If SS = 0 Then
                                            pKEY2 = pKEY2 + "R"
                                        Else
                                            pKEY2 = pKEY2 + SIM
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                pidKEy = pKEY2
                            Catch ex As Exception

                            End Try


                            ' Ties the key to this processor: the folded ID must equal the second
                            ' decoded field exactly.
                            If pidKEy <> KEY_SERVEN_CPU Then
                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                Заставка.Close()
                                Form3.ShowDialog()
                                Exit Try
                            End If

                            Try
                                ' As with the processor, a WMI failure leaves motKEy empty rather
                                ' than stopping the check.
                                motKEy = GetMotherBoardID.ToUpper.Replace(" ", "")
                            Catch ex As Exception

                            End Try

                            ' Same folding again, this time for the board serial.
                            Try
                                Dim mKEY2 As String = ""
                                For VB As Integer = 0 To motKEy.Length - 1
                                    Dim SIM As String = ""
                                    Try
                                        Dim SS As Integer = 0
                                        For MG As Integer = 0 To 39
                                            If motKEy.Substring(VB, 1).ToUpper = MasGOT(MG) Then
                                                SIM = MasGOT(MG)
                                                SS = 1
                                                Exit For
                                            End If
                                        Next
                                        If SS = 0 Then
                                            mKEY2 = mKEY2 + "R"
                                        Else
                                            mKEY2 = mKEY2 + SIM
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                motKEy = mKEY2
                            Catch ex As Exception

                            End Try

                            ' Ties the key to this motherboard: the folded serial must equal the
                            ' fifth decoded field.
                            If motKEy <> KEY_SERVEN_MB Then
                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                Заставка.Close()
                                Form3.ShowDialog()
                                Exit Try
                            End If

                            ' DataOK is not local to this method, so the end date stays available
                            ' after the check.
                            DataOK = KEY_DATA_SERVER
                            Try
                                If DataOK = "" Then
                                    MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                    Заставка.Close()
                                    Form3.ShowDialog()
                                    GoTo KONEC
                                End If
                                ' The end date is read as day.month.year: mm(0) is the day, mm(1)
                                ' the month, mm(2) the year. Fewer than three parts, or a part
                                ' CInt cannot convert, throws into the Catch below, which treats
                                ' it as a wrong key rather than an expired one.
                                Dim mm() As String = DataOK.Split(".")
                                ' Expiry is tested part by part rather than as one Date. For an
                                ' end of day D, month M, year Y: any later year fails here, a
                                ' later month in year Y fails next, and a later day in month M of
                                ' year Y fails last. Day D itself and every earlier date pass, so
                                ' the key stays valid through its end day.
                                If My.Computer.Clock.LocalTime.Year > CInt(mm(2)) Then
                                    MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                    Заставка.Close()
                                    Form3.ShowDialog()
                                    GoTo KONEC
                                Else
                                    If My.Computer.Clock.LocalTime.Month > CInt(mm(1)) And My.Computer.Clock.LocalTime.Year = CInt(mm(2)) Then
                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                        Заставка.Close()
                                        Form3.ShowDialog()
                                        GoTo KONEC
                                    Else
                                        If My.Computer.Clock.LocalTime.Day > CInt(mm(0)) And My.Computer.Clock.LocalTime.Month = CInt(mm(1)) And My.Computer.Clock.LocalTime.Year = CInt(mm(2)) Then
                                            MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            GoTo KONEC
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                Заставка.Close()
                                Form3.ShowDialog()
                                GoTo KONEC
                            End Try
                            Try
                                ' dataSEG is only consulted when it holds something other than the
                                ' default Date value, whose year is 1. It then goes through the
                                ' same three-stage comparison as the clock, so a run passes only
                                ' if both dates are on or before the end date.
                                If dataSEG.Year <> 1 Then
                                    ' DataOK was already split and checked above, so a bad format
                                    ' has already been rejected before this second split.
                                    Dim mm() As String = DataOK.Split(".")
                                    If dataSEG.Year > CInt(mm(2)) Then
                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                        Заставка.Close()
                                        Form3.ShowDialog()
                                        GoTo KONEC
                                    Else
                                        If dataSEG.Month > CInt(mm(1)) And dataSEG.Year = CInt(mm(2)) Then
                                            MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            GoTo KONEC
                                        Else
                                            If dataSEG.Day > CInt(mm(0)) And dataSEG.Month = CInt(mm(1)) And dataSEG.Year = CInt(mm(2)) Then
                                                MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                Заставка.Close()
                                                Form3.ShowDialog()
                                                GoTo KONEC
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                Заставка.Close()
                                Form3.ShowDialog()
                                GoTo KONEC
                            End Try


                            ' DEMO becomes 1 only when the fourth decoded field is exactly DEMO;
                            ' any other text, including another letter case, gives 0.
                            If KEY_DEMO = "DEMO" Then
                                DEMO = 1
                            Else
                                DEMO = 0
                            End If
                        End If
                    Else
                        'проверить файл диска и загрузить ключ проверить и записать DataOK
                        Try
                            ' zas turns 1 only at the end of a fully passed check; the test after
                            ' the search uses it to catch the one path that reaches there without
                            ' passing.
                            Dim zas As Integer = 0
                            ' Searches the folder above the executable's folder and every
                            ' subfolder for a file whose name ends with the key file's name, so a
                            ' copy kept beside the program folder or deeper is found.
                            Dim PAPKAS As String = IO.Directory.GetParent(Application.StartupPath).FullName
                            Dim b1() As String = System.IO.Directory.GetFiles(PAPKAS, "*Ключ ZENTATIX проект.bin", System.IO.SearchOption.AllDirectories)
                            If b1.Length > 0 Then
                                ' Only the first hit is used, and it overwrites any file at the
                                ' target path, so later starts take the first branch instead of
                                ' searching again.
                                My.Computer.FileSystem.CopyFile(b1(0), (Application.StartupPath & "\Ключ ZENTATIX проект.bin"), True)
                                If System.IO.File.Exists(Application.StartupPath & "\Ключ ZENTATIX проект.bin") = True Then
                                    Dim KEY_PC As String = ""
                                    Dim KEY_SERVEN_CPU As String = ""
                                    Dim KEY_DATA_SERVER As String = ""
                                    Dim KEY_DEMO As String = ""
                                    Dim KEY_SERVEN_MB As String = ""
                                    ' The file is decoded from its new place next to the
                                    ' executable, which is the only path DecryptKeyFile opens.
                                    DecryptKeyFile(KEY_PC, KEY_SERVEN_CPU, KEY_DATA_SERVER, KEY_DEMO, KEY_SERVEN_MB)
                                    ' This branch repeats the checks of the first one with two
                                    ' differences: only the PC key match is tested here, without
                                    ' the empty-field tests, and the MASpolzov blocklist is not
                                    ' consulted.
                                    If KEY.ToUpper <> KEY_PC Then
                                        MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                        Заставка.Close()
                                        Form3.ShowDialog()
                                        Exit Try
                                    Else
                                        Try
                                            ' The Ссылка setting must equal the PC key here too; a
                                            ' failure to read it is swallowed.
                                            If My.MySettings.Default.Ссылка.ToUpper.Replace(" ", "") <> KEY_PC Then
                                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                                Заставка.Close()
                                                Form3.ShowDialog()
                                                GoTo KONEC
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        Try
                                            ' The processor ID is read and then folded exactly as
                                            ' in the first branch.
                                            pidKEy = GetProcessorID.ToUpper.Replace(" ", "")
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            Dim pKEY2 As String = ""
                                            For VB As Integer = 0 To pidKEy.Length - 1
                                                Dim SIM As String = ""
                                                Try
                                                    Dim SS As Integer = 0
                                                    For MG As Integer = 0 To 39
                                                        If pidKEy.Substring(VB, 1).ToUpper = MasGOT(MG) Then
                                                            SIM = MasGOT(MG)
                                                            SS = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If SS = 0 Then
                                                        pKEY2 = pKEY2 + "R"
                                                    Else
                                                        pKEY2 = pKEY2 + SIM
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            Next
                                            pidKEy = pKEY2
                                        Catch ex As Exception

                                        End Try
                                        ' The folded processor ID must equal the second decoded
                                        ' field.
                                        If pidKEy <> KEY_SERVEN_CPU Then
                                            MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            Exit Try
                                        End If

                                        Try
                                            ' The board serial is read and folded as in the first
                                            ' branch; a WMI failure leaves it empty.
                                            motKEy = GetMotherBoardID.ToUpper.Replace(" ", "")
                                        Catch ex As Exception

                                        End Try

                                        Try
                                            Dim mKEY2 As String = ""
                                            For VB As Integer = 0 To motKEy.Length - 1
                                                Dim SIM As String = ""
                                                Try
                                                    Dim SS As Integer = 0
                                                    For MG As Integer = 0 To 39
                                                        If motKEy.Substring(VB, 1).ToUpper = MasGOT(MG) Then
                                                            SIM = MasGOT(MG)
                                                            SS = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If SS = 0 Then
                                                        mKEY2 = mKEY2 + "R"
                                                    Else
                                                        mKEY2 = mKEY2 + SIM
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            Next
                                            motKEy = mKEY2
                                        Catch ex As Exception

                                        End Try


                                        ' The folded serial must equal the fifth decoded field.
                                        If motKEy <> KEY_SERVEN_MB Then
                                            MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            Exit Try
                                        End If

                                        ' The end date goes through the same checks as in the
                                        ' first branch: empty, then the current clock, then
                                        ' dataSEG.
                                        DataOK = KEY_DATA_SERVER
                                        Try
                                            If DataOK = "" Then
                                                MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                                Заставка.Close()
                                                Form3.ShowDialog()
                                                GoTo KONEC
                                            End If
                                            Dim mm() As String = DataOK.Split(".")
                                            ' Same three-stage day.month.year comparison as in the
                                            ' first branch; the end day itself still passes.
                                            If My.Computer.Clock.LocalTime.Year > CInt(mm(2)) Then
                                                MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                Заставка.Close()
                                                Form3.ShowDialog()
                                                GoTo KONEC
                                            Else
                                                If My.Computer.Clock.LocalTime.Month > CInt(mm(1)) And My.Computer.Clock.LocalTime.Year = CInt(mm(2)) Then
                                                    MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                    Заставка.Close()
                                                    Form3.ShowDialog()
                                                    GoTo KONEC
                                                Else
                                                    If My.Computer.Clock.LocalTime.Day > CInt(mm(0)) And My.Computer.Clock.LocalTime.Month = CInt(mm(1)) And My.Computer.Clock.LocalTime.Year = CInt(mm(2)) Then
                                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                        Заставка.Close()
                                                        Form3.ShowDialog()
                                                        GoTo KONEC
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                            MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            GoTo KONEC
                                        End Try
                                        Try
                                            ' As in the first branch, the default Date value, with
                                            ' year 1, skips this comparison.
                                            If dataSEG.Year <> 1 Then
                                                Dim mm() As String = DataOK.Split(".")
                                                If dataSEG.Year > CInt(mm(2)) Then
                                                    MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                    Заставка.Close()
                                                    Form3.ShowDialog()
                                                    GoTo KONEC
                                                Else
                                                    If dataSEG.Month > CInt(mm(1)) And dataSEG.Year = CInt(mm(2)) Then
                                                        MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                        Заставка.Close()
                                                        Form3.ShowDialog()
                                                        GoTo KONEC
                                                    Else
                                                        If dataSEG.Day > CInt(mm(0)) And dataSEG.Month = CInt(mm(1)) And dataSEG.Year = CInt(mm(2)) Then
                                                            MsgBox("Действие Вашего ключа закончилось!!!", 16 + VOP, "Ошибка")
                                                            Заставка.Close()
                                                            Form3.ShowDialog()
                                                            GoTo KONEC
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception
                                            MsgBox("Загрузите ключ для данного ПК!!!", 16 + VOP, "Ошибка")
                                            Заставка.Close()
                                            Form3.ShowDialog()
                                            GoTo KONEC
                                        End Try

                                        ' The demo marker is read the same way as in the first
                                        ' branch.
                                        If KEY_DEMO = "DEMO" Then
                                            DEMO = 1
                                        Else
                                            DEMO = 0
                                        End If
                                        ' Reached only when every check passed, so a copied file
                                        ' has now been accepted.
                                        zas = 1

                                    End If

                                End If
                            Else
                                Заставка.Close()
                                ' No key file exists anywhere under the parent folder, so the user
                                ' goes straight to Form3 without a message.
                                Form3.ShowDialog()
                                Exit Try
                            End If
                            ' zas is still 0 here only when the copied file was not found at the
                            ' target path; every other failure has already left through Exit Try
                            ' or GoTo.
                            If zas = 0 Then
                                Заставка.Close()
                                Form3.ShowDialog()
                                Exit Try
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception
                    Заставка.Close()
                    ' Catch-all for the checks: any exception not handled further in sends the
                    ' user to Form3.
                    Form3.ShowDialog()
                    Exit Try
                End Try
            Catch ex As Exception
                Заставка.Close()
                Form3.ShowDialog()
                Exit Try
            End Try
        Catch ex As Exception

        End Try
' Every failure path, whether by Exit Try or GoTo, and the success path end here.
KONEC:
        ' End stops the whole process at once; RAZR starts at 0, so this happens only if it has
        ' been set to 1 by the time ZASHITA finishes.
        If RAZR = 1 Then End
    End Sub
    ''' <summary>
    ''' Fills MASpolzov, the list of blocked keys that ZASHITA compares with, from the file the start
    ''' downloads (Файлы\ZENTATIX проект.txt), one key a line; with no file the list stays empty.
    ''' </summary>
    Sub POLZOV()
        ' ReadAllLines runs before any slot is written, so an unreadable file leaves MASpolzov
        ' exactly as it was.
        Try
            Dim f As String = Application.StartupPath + "\Файлы\ZENTATIX проект.txt"
            If System.IO.File.Exists(f) Then
                Dim k As Integer = 0
                For Each s As String In System.IO.File.ReadAllLines(f)
                    ' Blank lines are skipped so the array has no gaps, which ZASHITA needs
                    ' because its scan stops at the first empty slot. k stays within the 3001
                    ' slots, so lines beyond that are dropped. And evaluates both sides, but both
                    ' are plain comparisons.
                    If s.Trim() <> "" And k <= MASpolzov.Length - 1 Then
                        MASpolzov(k) = s.Trim()
                        k = k + 1
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
