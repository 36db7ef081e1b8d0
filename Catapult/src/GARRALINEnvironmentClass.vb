Imports System.IO
Imports System.Windows.Forms

Namespace Catapult
    Public Class GARRALINEnvironmentClass
        ''' <summary>
        ''' Drive name last passed to SetDriveForInfo, for example "C:\"; GetDriveInfo reads it, and
        ''' the progress-bar label prints it exactly as it was given.
        ''' </summary>
        Private sGetInfoOnDrive As String
        ''' <summary>
        ''' This field and the format, name, label and type fields below hold a snapshot from the
        ''' last GetDriveInfo call; only SetDriveForInfo and the two friendly-space getters refresh
        ''' it.
        ''' </summary>
        Private lDriveAvailFreeSpace As Long
        Private lDriveTotalSpace As Long
        Private sDriveFormat As String
        Private sDriveName As String
        Private sDriveVolLabel As String
        ''' <summary>
        ''' Holds the DriveType enum as its numeric text, e.g. "3" for a fixed drive;
        ''' GetDriveTypeFriendly compares it back against the enum members to pick a label.
        ''' </summary>
        Private nDriveType As String
        Private sDriveTypesFriendly(6) As String

        Public ReadOnly Property SystemDir() As String
            Get
                SystemDir = System.Environment.SystemDirectory
            End Get
        End Property
        Public ReadOnly Property SystemRootDir() As String
            Get
                SystemRootDir = GetSysRoot()
            End Get
        End Property
        Public ReadOnly Property MachineName() As String
            Get
                MachineName = System.Environment.MachineName
            End Get
        End Property
        Public ReadOnly Property DomainName() As String
            Get
                DomainName = System.Environment.UserDomainName
            End Get
        End Property
        Public ReadOnly Property UserDomainName() As String
            Get
                UserDomainName = System.Environment.UserDomainName
            End Get
        End Property
        Public ReadOnly Property UserName() As String
            Get
                UserName = System.Environment.UserName
            End Get
        End Property
        Public ReadOnly Property HasShutDownBegun() As Boolean
            Get
                HasShutDownBegun = System.Environment.HasShutdownStarted
            End Get
        End Property
        Public ReadOnly Property OSversion() As String
            Get
                OSversion = System.Environment.OSVersion.ToString
            End Get
        End Property

        ''' <summary>
        ''' Cuts SystemDirectory at its second backslash: for "C:\Windows\System32" the first
        ''' backslash is at 3, the search restarts at 4 and finds the next at 11, and Mid keeps
        ''' characters 1 to 10, giving "C:\Windows". With no second backslash InStr gives 0, and Mid
        ''' receives a length of -1 and throws.
        ''' </summary>
        Private Function GetSysRoot() As String
            Dim nLast As Short

            nLast = InStr(System.Environment.SystemDirectory, "\") + 1
            nLast = InStr(nLast, System.Environment.SystemDirectory, "\")
            GetSysRoot = Mid(System.Environment.SystemDirectory, 1, nLast - 1)
        End Function

        ''' <summary>
        ''' Storing the name reads the drive immediately, so every cached drive field describes this
        ''' drive from here on; a name DriveInfo rejects makes the setter throw.
        ''' </summary>
        Public WriteOnly Property SetDriveForInfo() As String
            Set(ByVal value As String)
                sGetInfoOnDrive = value
                GetDriveInfo()
            End Set
        End Property

        ''' <summary>
        ''' Returns the cached byte count without re-reading the drive, so it can lag behind
        ''' GetFriendlyAvailableDriveSpace, which refreshes first.
        ''' </summary>
        Public ReadOnly Property GetExactAvailableDriveSpace() As Long
            Get
                GetExactAvailableDriveSpace = lDriveAvailFreeSpace
            End Get
        End Property

        Public ReadOnly Property GetExactTotalDriveSpace() As Long
            Get
                GetExactTotalDriveSpace = lDriveTotalSpace
            End Get
        End Property

        Public ReadOnly Property GetFriendlyAvailableDriveSpace() As String
            Get
                GetFriendlyAvailableDriveSpace = ADS()
            End Get
        End Property

        Public ReadOnly Property GetFriendlyTotalDriveSpace() As String
            Get
                GetFriendlyTotalDriveSpace = TDS()
            End Get
        End Property

        Public ReadOnly Property GetDriveFormat() As String
            Get
                GetDriveFormat = sDriveFormat
            End Get
        End Property

        Public ReadOnly Property getDriveName() As String
            Get
                getDriveName = sDriveName
            End Get
        End Property

        Public ReadOnly Property GetDriveVolumeLabel() As String
            Get
                GetDriveVolumeLabel = sDriveVolLabel
            End Get
        End Property

        Public ReadOnly Property getDriveType() As String
            Get
                getDriveType = nDriveType
            End Get
        End Property

        ''' <summary>
        ''' Refreshes every cached drive field from sGetInfoOnDrive, which must already be set,
        ''' because DriveInfo does not accept a null name.
        ''' </summary>
        Private Sub GetDriveInfo()

            Dim di As New DriveInfo(sGetInfoOnDrive)

            ' A drive with no media in it (CD, removable) is not ready: it has no space, format or
            ' label to read, and reading them throws.
            lDriveAvailFreeSpace = 0
            lDriveTotalSpace = 0
            sDriveFormat = ""
            sDriveVolLabel = ""
            ' IsReady is tested again for the label below, so a drive that is not ready ends with
            ' zero sizes and an empty format and label, while its name and type are still filled
            ' in.
            If di.IsReady Then
                'Available Space
                lDriveAvailFreeSpace = di.AvailableFreeSpace

                ' Set Total Size of drive.
                lDriveTotalSpace = di.TotalSize


                ' Set Drive Format
                sDriveFormat = di.DriveFormat
            End If

            ' set Drive Name
            sDriveName = di.Name

            ' Set Drive Vol Label
            If di.IsReady Then sDriveVolLabel = di.VolumeLabel

            'Set Drive Type
            nDriveType = di.DriveType

        End Sub

        ''' <summary>
        ''' Re-reads the drive before formatting, so each call also updates the cached byte fields
        ''' that the exact-space getters return.
        ''' </summary>
        Private Function ADS() As String
            GetDriveInfo()
            ADS = FormatSpaceFriendly(lDriveAvailFreeSpace)
        End Function

        Private Function TDS() As String
            GetDriveInfo()
            TDS = FormatSpaceFriendly(lDriveTotalSpace)
        End Function

        ''' <summary>
        ''' Scales by powers of 1000 by counting decimal digits and dropping the last 3, 6, 9 or 12,
        ''' so it truncates instead of rounding. For example, 1536000 has 7 digits, falls in the MB
        ''' band and gives "1 MB"; 250059350016 has 12 digits and gives "250 GB".
        ''' </summary>
        Public Function FormatSpaceFriendly(ByVal lValue As Long) As String

            Dim sTemp As String = ""
            Dim nFullLen As Short

            nFullLen = Len(lValue.ToString)
            sTemp = lValue.ToString

            If Len(sTemp) <= 3 Then
                Return sTemp & " bytes"
            End If

            If Len(sTemp) <= 6 Then
                Return Mid(sTemp, 1, nFullLen - 3) & " KB"
            End If

            If Len(sTemp) <= 9 Then
                Return Mid(sTemp, 1, nFullLen - 6) & " MB"
            End If

            If Len(sTemp) <= 12 Then
                Return Mid(sTemp, 1, nFullLen - 9) & " GB"
            Else
                Return Mid(sTemp, 1, nFullLen - 12) & " TB"
            End If

        End Function

        ''' <summary>
        ''' Draws the percentage used of the drive last read, without re-reading it, so
        ''' SetDriveForInfo must come first; if any step throws it returns False, leaving the
        ''' controls as far as they got.
        ''' </summary>
        Public Function DriveUseProgressBar(ByRef PBar As System.Windows.Forms.ProgressBar, ByRef LabPBar As System.Windows.Forms.Label, ByRef EP As System.Windows.Forms.ErrorProvider) As Boolean

            Dim nPctUsed As Object
            Dim DriveLabel As String

            Try
                ' clear the error provider
                EP.SetError(PBar, "")

                PBar.Minimum = 0
                PBar.Maximum = 100

                ' Account for fixed and network drives
                PBar.ForeColor = Drawing.Color.Green
                PBar.BackColor = Drawing.Color.LightGreen

                ' CInt rounds the percent used: 20 GB free of 100 GB gives 100 - 20 = 80. When the
                ' drive was not ready, both sizes are 0, 0/0 is NaN, CInt throws, and the Catch
                ' returns False.
                nPctUsed = CInt(100 - lDriveAvailFreeSpace / lDriveTotalSpace * 100)
                ' Above 90% used, the bar turns red and shows an error icon; CDFS-formatted media
                ' are left out of this warning.
                If nPctUsed > 90 Then
                    If sDriveFormat <> "CDFS" Then ' cds
                        PBar.ForeColor = Drawing.Color.Red
                        EP.SetError(PBar, "Less than 10% available space remains")
                    End If
                End If

                PBar.Value = nPctUsed

                ' Label
                DriveLabel = GetDriveTypeFriendly()
                ' Produces text such as "C:\-Fixed Drive-20 GB free of 100 GB (20% free)", where
                ' the free percentage is the remainder of the rounded used figure.
                LabPBar.Text = sGetInfoOnDrive & "-" & DriveLabel & "-" & FormatSpaceFriendly(lDriveAvailFreeSpace) & _
                     " free of " & FormatSpaceFriendly(lDriveTotalSpace) & " (" & (100 - nPctUsed).ToString & "% free)"

                PBar.Visible = True
                LabPBar.Visible = True
            Catch
                Return False
            End Try
            Return True
        End Function

        Public ReadOnly Property GetDriveTypeFriendly() As String
            Get

                ' Unrecognised values fall to Case Else and read "Unknown", the same as
                ' DriveType.Unknown.
                Select Case nDriveType
                    Case DriveType.Unknown
                        Return "Unknown"
                    Case DriveType.NoRootDirectory
                        Return "No volume mounted???"
                    Case DriveType.Removable
                        Return "Removable Drive"
                    Case DriveType.Fixed
                        Return "Fixed Drive"
                    Case DriveType.Network
                        Return "Network Drive"
                    Case DriveType.CDRom
                        Return "CD/DVD Drive"
                    Case DriveType.Ram
                        Return "Ramdisk"
                    Case Else
                        Return "Unknown"
                End Select

            End Get
        End Property

    End Class
End Namespace
