' Checks the shape of a registration keycode, fetches two CSV lists by FTP and a list of bad
' keycodes over HTTPS, and loads them into shared arrays. The user's details are then moved
' between those arrays and the registry. Each step works through module-level state. The FTP
' routines write local CSVs. The Load routines fill DataGetEmailAddr and DataDownloaders with
' 1-based rows and set the quantity fields. FindMyRemoteAddr then sets MyRemoteAddr, and
' FindEmailAddr uses it to fill the My* fields that SaveDownloadersDataToRegistry stores. Most
' errors are swallowed, which leaves earlier values in place.
Imports System.IO
Imports System.Net

Partial Module Module1

    ''' <summary>
    ''' This only ever clears FormatValid, so the caller must set it to True beforehand. The key is
    ''' valid if the flag is still True afterwards. The accepted shape is 19 characters: four
    ''' digits, a hyphen, then three groups of four digits separated by hyphens.
    ''' </summary>
    Public Sub CheckFormat()
        ' A wrong length clears the flag, but the loop still runs. Past the end, Mid returns an
        ' empty string, which fails every position check.
        If Len(InputKeyCode) <> 19 Then FormatValid = False
        For pos As Integer = 1 To 19
            A = Mid(InputKeyCode, pos, 1)
            ' The first group excludes zero. For example, "1234-0567-8900-0001" passes, but
            ' "0123-4567-8900-0001" fails at position 1.
            If pos = 1 And A <> "1" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 2 And A <> "1" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 3 And A <> "1" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 4 And A <> "1" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            ' The hyphens must sit at positions 5, 10 and 15. From position 6 on, the digit
            ' positions also accept 0.
            If pos = 5 And A <> "-" Then FormatValid = False
            If pos = 6 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 7 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 8 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 9 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 10 And A <> "-" Then FormatValid = False
            If pos = 11 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 12 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 13 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 14 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 15 And A <> "-" Then FormatValid = False
            If pos = 16 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 17 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 18 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
            If pos = 19 And A <> "1" And A <> "0" And A <> "2" And A <> "3" And A <> "4" And A <> "5" And A <> "6" And A <> "7" And A <> "8" And A <> "9" Then FormatValid = False
        Next pos
    End Sub

    Public Sub GetEmailAddr()

    End Sub

    Public Sub FTPGetEmailAddr()
        'download  the email adresses allowed to download Cyvibex downloaders
        Try
            ' Any download failure is swallowed, so LoadGetEmailAddr then reads whatever copy
            ' already exists at this local path.
            RemoteFile = "ftp://ftp.cyvibex.com/htdocs/csvs/GetEmailAddr.csv"
            LocalFile = "C:\ProgramData\Belmenex\GetEmailAddr.csv"
            FTPDownloadFile(LocalFile, RemoteFile, "cyvibex.com", "<FTP_PASSWORD>")
        Catch
        End Try
    End Sub

    Public Sub LoadGetEmailAddr()
        'open the GetEmailAddr.csv file to read the email addresses allowed to download Cyvibex downloaders
        Try
            ' Rows are stored from index 1, so c ends one past the last stored row.
            c = 1
            Using MyFile As New StreamReader("C:\ProgramData\Belmenex\GetEmailAddr.csv")
                Do While MyFile.Peek > -1
                    FileLine = MyFile.ReadLine
                    ' Question marks are stripped from each line before it is split. Only the
                    ' first four fields are stored, in columns 1 to 4, and any extra fields are
                    ' ignored.
                    FileLine = FileLine.Replace("?", "")
                    LineFields = FileLine.Split(","c)
                    ColCount = 4
                    For col = 0 To ColCount - 1
                        ' DataGetEmailAddr must already be sized for every line and for column
                        ' index 4. A line with fewer than four fields throws, and the Catch then
                        ' sets QtyGetEmailAddr to the lines fully read before it.
                        DataGetEmailAddr(c, col + 1) = LineFields(col)
                    Next col
                    c = c + 1
                Loop
            End Using
            QtyGetEmailAddr = c - 1
        Catch
            QtyGetEmailAddr = c - 1
        End Try
    End Sub

    Public Sub FTPGetDownloaders()
        'download the Downloaders.csv file
        Try
            RemoteFile = "ftp://ftp.cyvibex.com/htdocs/csvs/Downloaders/Downloaders.csv"
            LocalFile = "C:\ProgramData\Belmenex\Downloaders.csv"
            FTPDownloadFile(LocalFile, RemoteFile, "cyvibex.com", "<FTP_PASSWORD>")
        Catch
        End Try
    End Sub

    Public Sub LoadDownloaders()
        'open the Downloaders.csv file
        Try
            c = 1
            Using MyFile As New StreamReader("C:\ProgramData\Belmenex\Downloaders.csv")
                Do While MyFile.Peek > -1
                    FileLine = MyFile.ReadLine
                    ' Each line needs at least nine comma-separated fields. A shorter line throws,
                    ' and the Catch then counts only the rows before it, although that line's
                    ' leading fields are already stored in DataDownloaders. A comma inside a field
                    ' shifts all later columns.
                    LineFields = FileLine.Split(","c)
                    ColCount = 9
                    For col = 0 To ColCount - 1
                        AnyString = LineFields(col)
                        DataDownloaders(c, col + 1) = LineFields(col)
                    Next col
                    c = c + 1
                Loop
            End Using
            QtyDownloaders = c - 1
        Catch
            QtyDownloaders = c - 1
        End Try
    End Sub

    Public Sub FindMyRemoteAddr()
        'find the remote address listed for this computer's IP address
        Try
            ' The loop starts at row 2, so row 1 is never matched. Column 1 is compared with
            ' strIPAddress and column 3 is copied. There is no early exit, so the last matching
            ' row wins. If nothing matches, MyRemoteAddr keeps its prior value.
            For n As Integer = 2 To CInt(QtyGetEmailAddr)
                ' Strips question marks again, this time rewriting the stored array in place.
                DataGetEmailAddr(n, 1) = Replace(DataGetEmailAddr(n, 1), "?", "")
                If DataGetEmailAddr(n, 1) = strIPAddress Then
                    MyRemoteAddr = DataGetEmailAddr(n, 3)
                End If
            Next n
        Catch
        End Try
    End Sub

    Public Sub FindEmailAddr()
        'find Belmenex user's email address
        Try
            ' Walks the rows from the last one down to row 2. Because of the MyEmail = "" test,
            ' only the first match found fills the fields, which is the bottom-most matching row
            ' in the file. If MyEmail is already non-empty on entry, nothing changes.
            For n As Integer = CInt(QtyDownloaders) To 2 Step -1
                AnyString = DataDownloaders(n, 8)
                ' Column 8 is matched against MyRemoteAddr. Columns 2 to 6 supply the email, name,
                ' product, company and country.
                If DataDownloaders(n, 8) = MyRemoteAddr And MyEmail = "" Then
                    MyEmail = DataDownloaders(n, 2)
                    MyName = DataDownloaders(n, 3)
                    MyProduct = DataDownloaders(n, 4)
                    MyCompany = DataDownloaders(n, 5)
                    MyCountry = DataDownloaders(n, 6)
                End If
            Next
        Catch
        End Try
    End Sub

    Public Sub SaveDownloadersDataToRegistry()
        'save the Downloaders.csv data to Registry
        Try
            ' Writes the five My* strings as named values under one HKEY_CURRENT_USER key,
            ' creating the key if it is absent. GetUserDataFromRegistry reads these values back.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Email", MyEmail)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Name", MyName)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Product", MyProduct)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Company", MyCompany)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Country", MyCountry)
        Catch
        End Try
    End Sub

    Public Sub GetUserDataFromRegistry()
        Try
            ' GetValue returns "" when the key exists but the named value is missing, and Nothing
            ' when the key itself is absent.
            MyEmail = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14", "Email", "")
            MyName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Name", "")
            MyProduct = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Product", "")
            MyCompany = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Company", "")
            MyCountry = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\" & "WinStat14\", "Country", "")
        Catch
        End Try
    End Sub

    Public Sub EmailServices()
    End Sub

    Public Sub GetBadRegs()
        'get and save the Br14.html file that has a list of bad registration keycodes
        Dim MySite As String
        Try
            ' The page is fetched only when online and on a new day. Otherwise, and on any error
            ' during the fetch or save, DesigBadRegs runs instead of LoadBadRegs.
            If IsOnline = True And NewDay = True Then
                'Create a request for the URL
                Dim wRequest As System.Net.HttpWebRequest
                Dim wResponse As System.Net.HttpWebResponse
                Dim sr As StreamReader
                Dim objStream As Stream
                ' The Or keeps the protocols already enabled and adds TLS 1.2 for this HTTPS
                ' request.
                ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
                wRequest = WebRequest.Create("https://www.belmenex.com/Br14.html")
                ' Setting Proxy to Nothing sends the request directly instead of through the
                ' system proxy.
                wRequest.Proxy = Nothing
                wRequest.UserAgent = "Test"
                'Get the response
                wResponse = wRequest.GetResponse()
                'read the result
                objStream = wResponse.GetResponseStream()
                sr = New StreamReader(objStream)
                'all data in Mysite
                MySite = sr.ReadToEnd
                ' Closing the reader also closes the response stream beneath it.
                sr.Close()
                'save it to a file
                If System.IO.File.Exists("C:\Users\" & UserName & "\AppData\Br14.html") = True Then
                    'delete the file Br14.html if it exists
                    Kill("C:\Users\" & UserName & "\AppData\Br14.html")
                End If
                Dim MyFile08 As System.IO.StreamWriter
                ' The old file was deleted just before this, so opening in append mode still
                ' yields a file that holds only this response.
                MyFile08 = My.Computer.FileSystem.OpenTextFileWriter("C:\Users\" & UserName & "\AppData\Br14.html", True)
                MyFile08.Write(MySite)
                MyFile08.Close()
                ' LoadBadRegs reads the file just written and deletes it afterwards.
                LoadBadRegs()
            Else
                DesigBadRegs()
            End If
        Catch
            DesigBadRegs()
        End Try
    End Sub

    Public Sub LoadBadRegs()
        'open Br14.html file that lists bad registration keycodes
        Try
            c = 1
            ' Each line becomes one BadReg entry, starting at index 1. BadReg must be sized for
            ' every line. Otherwise the Catch leaves BadRegQty unchanged and the file is not
            ' deleted.
            Using MyFile As New StreamReader("C:\Users\" & UserName & "\AppData\Br14.html")
                Do While MyFile.Peek > -1
                    FileLine = MyFile.ReadLine
                    BadReg(c) = FileLine
                    c = c + 1
                Loop
            End Using
            ' An empty file gives a BadRegQty of 0.
            BadRegQty = c - 1
            'delete the file Br14.html 
            Kill("C:\Users\" & UserName & "\AppData\Br14.html")
        Catch
        End Try
    End Sub

End Module
