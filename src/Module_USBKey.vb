Option Strict Off
Option Explicit On

Module Module_USBKey


    '======================================================================
    '  USBキー処理
    '======================================================================
    Public Sub Init_USBKEY()

        ' Settings are loaded first, then the key is checked. SOFTNO is looked up again and saved
        ' only when it is still 0 after that.
        modS001.getInifile()
        Check_USBKEY()
        If SOFTNO = 0 Then
            Get_SoftNo()
            ' Writes SOFTNO under section SoftNo, key No, in the ini file beside the executable.
            ' The write happens before the zero test, so a 0 is stored as well.
            Call WritePrivateProfileString("SoftNo", "No", Format(SOFTNO, ""), Application.StartupPath & "\alvotec.ini")
            Dim msg_alk As String

            ' A zero here means no key produced a number. After the message, End stops the process
            ' at once.
            If SOFTNO = 0 Then
                msg_alk = "設定ファイルにソフト番号が書き込まれていません。"
                msg_alk = msg_alk & vbCrLf & "正常にインストールされていない可能性があります。"
                msg_alk = msg_alk & vbCrLf & "そのままOKボタンをクリックしてください。終了します。"
                setMessage(1, msg_alk)
                End
            End If
        End If
    End Sub
    '======================================================================
    '  USBKEY 有無状況
    '======================================================================
    Private Function STS_USBKEY() As Short

    End Function
    '======================================================================
    '  USBKEY チェック
    '======================================================================
    Public Sub Check_USBKEY()
        Dim NOTHING_Yet_MODE_INTO As Long
        ' Makes two attempts, and success on either returns. After the first failure the user is
        ' asked to insert the key and confirm, then the search repeats.
        For Yaritoha As Integer = 1 To 2
            If Get_SoftNo(NOTHING_Yet_MODE_INTO) = True Then
                Exit Sub
            End If
            If Yaritoha = 2 Then
                App_End()
            End If
            setMessage(1, "USBキーが外れています" & vbNewLine & _
                                        "USBキーをパソコンに差し込み、OKボタンをクリックするか" & vbNewLine & _
                                        "そのままOKボタンをクリックして終了してください。")
        Next
        App_End()
    End Sub
    '======================================================================
    '   ソフト番号取得
    '======================================================================
    Private Sub Get_SoftNo()

        ' Clears SOFTNO and fills it through the ByRef overload. It stays 0 when no key matches.
        SOFTNO = 0
        Get_SoftNo(SOFTNO)

    End Sub
    '======================================================================
    '  Program end 
    '======================================================================
    Public Sub App_End()
        ' Application.Exit asks the message loops to close and then returns to the caller.
        System.Windows.Forms.Application.Exit()
    End Sub

    '======================================================================
    '   USBキーのシリアル番号からソフト番号を取得
    '======================================================================
    Private Function Get_SoftNo(ByRef SOFTNO As Long) As Boolean
        ' Runs three passes. The first maps partition to disk, the second maps disk to drive
        ' letter, and the third reads a file on each USB disk.
        Dim disks As New Dictionary(Of String, String)
        Dim partitions As New Dictionary(Of String, String)

        For Each diskPartition As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_DiskDriveToDiskPartition").Get

            Try
                Dim Antecedent As String = diskPartition.GetPropertyValue("Antecedent").ToString
                Dim Dependent As String = diskPartition.GetPropertyValue("Dependent").ToString

                ' WMI references quote their key values, so splitting on the double quote puts the
                ' first quoted value at index 1. Doubled backslashes are collapsed first so the
                ' IDs match across passes.
                Dim aDependent As String() = Dependent.Replace("\\", "\").Split(Chr(34))
                Dim aAntecedent As String() = Antecedent.Replace("\\", "\").Split(Chr(34))

                If UBound(aDependent) > 0 And UBound(aAntecedent) > 0 Then
                    Dim key As String = aDependent(1)

                    ' Keeps only partition IDs ending in "0", such as "Disk #1, Partition #0".
                    If key.Substring(key.Length - 1, 1) = "0" Then

                        ' Add throws on a duplicate key, and the empty Catch then skips that
                        ' entry.
                        disks.Add(aDependent(1), aAntecedent(1))

                    End If

                End If
            Catch ex As Exception

            End Try

        Next


        For Each logicalDisk As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_LogicalDiskToPartition").Get

            Try
                Dim Antecedent As String = logicalDisk.GetPropertyValue("Antecedent").ToString
                Dim Dependent As String = logicalDisk.GetPropertyValue("Dependent").ToString

                Dim aDependent As String() = Dependent.Replace("\\", "\").Split(Chr(34))
                Dim aAntecedent As String() = Antecedent.Replace("\\", "\").Split(Chr(34))

                If UBound(aDependent) > 0 And UBound(aAntecedent) > 0 Then
                    Dim key As String = aAntecedent(1)

                    ' Partitions not kept in the first pass are dropped here. The result maps a
                    ' disk device ID to a logical drive such as "E:".
                    If disks.ContainsKey(key) Then

                        partitions.Add(disks(key), aDependent(1))

                    End If

                End If

            Catch ex As Exception

            End Try

        Next


        For Each diskDrive As System.Management.ManagementObject In New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'").Get

            Try
                Dim deviceID As String = diskDrive.GetPropertyValue("DeviceID").ToString
                Dim aStr As String() = diskDrive.GetPropertyValue("PNPDeviceID").ToString.Split(Chr(92))

                ' A disk with no mapped drive, a missing file or a short line throws. The empty
                ' Catch then moves on to the next disk.
                Dim lines As String() = System.IO.File.ReadAllLines(partitions(deviceID) & "\Info.lck", System.Text.Encoding.GetEncoding("shift_jis"))
                Dim sInfo As String() = lines(0).Split(Chr(44))

                ' Hex-encodes the last segment of PNPDeviceID character by character, two
                ' uppercase digits each. For example, "A1" becomes "4131".
                Dim sDevID As String = aStr(UBound(aStr))
                Dim sDev As String = ""

                For Each c As Char In sDevID.Trim
                    sDev = sDev & String.Format("{0,0:X2}", Convert.ToInt16(c))
                Next

                ' The file's first line is comma-separated. Field 1 must equal the encoded ID, and
                ' field 0 must have "1" as its third character; field 0 is then parsed as the
                ' number.
                If sInfo(1) = sDev AndAlso sInfo(0).Substring(2, 1) = "1" Then

                    SOFTNO = Long.Parse(sInfo(0))
                    Return True

                End If

            Catch ex As Exception

            End Try

        Next

        ' Reached when no USB disk passes the check. SOFTNO keeps whatever value the caller gave
        ' it.
        Return False
    End Function

End Module
