Imports System.IO, System.Text, System.Xml.Serialization, System.Web.Security, System.Security.Cryptography, System.Runtime.InteropServices

Namespace Licence
''' <summary>
''' Imports, validates and stores encrypted licence files against local Adviser and Contact records,
''' and handles the encrypted machine key and the native library handshake. Failures are reported
''' through the return value (False, Nothing or an empty string), with a message left in lastError
''' where one is set.
''' </summary>
Public Class LicenceUtil

    'Members
    Private m_lastError As String

    'DLL library loading
    Declare Function bpsadmin2_hello Lib ".\bpsadmin2.dll" Alias "hello" (ByVal usVersion As UShort, ByVal unParam As UInteger) As Integer
    ''' <summary>
    ''' The getMachineKey entry point returns a pointer to an ANSI string, which getMachineKey below
    ''' converts with Marshal.PtrToStringAnsi. hello is the handshake that isValidDll checks.
    ''' </summary>
    Declare Function bpsadmin2_getMachineKey Lib ".\bpsadmin2.dll" Alias "getMachineKey" () As IntPtr

    ''' <summary>
    ''' Runs filtered queries on the Adviser table for the duplicate-licence checks. The filter text
    ''' is built with formatSQLString.
    ''' </summary>
    Private m_dataUtil As New SoilMate.Data.DataUtil

    ''' <summary>
    ''' Holds the message from the most recent failure in getLicence, SaveLicenceV5, loadLicence or
    ''' getLicenceDetail. It is never cleared, so read it only after a call has reported failure.
    ''' </summary>
    Public ReadOnly Property lastError() As String
        Get
            Return m_lastError
        End Get
    End Property

    ''' <summary>
    ''' Encrypts MachineKey as UTF-8 without a byte order mark, using the key and IV from
    ''' LicenceKeys, and writes the result as one Base64 line. ReadEncryptedMachineKey reverses each
    ''' of these steps. Any exception gives False.
    ''' </summary>
    Public Function WriteEncryptedMachineKey(ByVal OutputFilename As String, ByVal EncryptKey As String, ByVal MachineKey As String) As Boolean

        WriteEncryptedMachineKey = True

        Try
            Dim r As New RijndaelManaged
            Dim outputStream As New MemoryStream()

            Dim licenceKeys As New SoilMate.SoilMateWeb.LicenceKeys

            Dim encStream As New System.Security.Cryptography.CryptoStream(outputStream, r.CreateEncryptor(licenceKeys.key, licenceKeys.IV), _
                System.Security.Cryptography.CryptoStreamMode.Write)
            Dim outputString As String

            Dim plainTextBytes As Byte() = (New UTF8Encoding(False)).GetBytes(MachineKey)

            encStream.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' FlushFinalBlock pads and writes the last block, so outputStream holds the complete
            ' ciphertext only after this call and the Close that follows it.
            encStream.FlushFinalBlock()
            encStream.Close()

            outputString = Convert.ToBase64String(outputStream.ToArray())

            ' CreateNew throws if OutputFilename already exists, so an existing key file is never
            ' overwritten. The throw is caught below and the method returns False.
            Dim fs As New FileStream(OutputFilename, FileMode.CreateNew, FileAccess.Write)
            Dim sw As New StreamWriter(fs)
            sw.WriteLine(outputString)
            sw.Close()
            fs.Close()

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the Base64 text written by WriteEncryptedMachineKey and decrypts it with the same
    ''' LicenceKeys key and IV. It returns an empty string on any failure, such as a missing file,
    ''' invalid Base64, or data whose padding does not check out.
    ''' </summary>
    Public Function ReadEncryptedMachineKey(ByVal InputFilename As String, ByVal DecryptKey As String) As String
        ReadEncryptedMachineKey = ""

        Try

            Dim inputStream As New MemoryStream()

            Dim licenceKeys As New SoilMate.SoilMateWeb.LicenceKeys
            Dim r As New RijndaelManaged()

            Dim fs As New FileStream(InputFilename, FileMode.Open, FileAccess.Read)
            Dim inputString As String = ""

            Dim sr As New StreamReader(fs)


            ' The whole file is read, including the line break that WriteLine added.
            ' Convert.FromBase64String ignores white space, so the trailing newline does not stop
            ' decoding.
            inputString = sr.ReadToEnd()

            ' The decryptor runs in Write mode: ciphertext written into encStream comes out as
            ' plain text in inputStream.
            Dim encStream As New System.Security.Cryptography.CryptoStream(inputStream, r.CreateDecryptor(licenceKeys.key, licenceKeys.IV), _
                System.Security.Cryptography.CryptoStreamMode.Write)

            Dim plainTextBytes As Byte() = Convert.FromBase64String(inputString)

            encStream.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' FlushFinalBlock checks and strips the padding, so inputStream holds the full plain
            ' text only after this call.
            encStream.FlushFinalBlock()
            encStream.Close()
            fs.Close()

            Return (New UTF8Encoding(False)).GetString(inputStream.ToArray())

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Imports a licence file from a given path without any prompts. The file is decrypted and then
    ''' rejected if an adviser holding the same licence reference has a different contact email, or
    ''' if the licence has expired. Otherwise the adviser is added or edited with a hashed empty
    ''' password, the raw file bytes are stored, and that adviser becomes the current user.
    ''' </summary>
    Public Function SaveLicenceV5(ByVal LicenceFile As String) As Boolean

        Dim isValid As Boolean = True

        Dim f As FileStream = Nothing

        f = New FileStream(LicenceFile, FileMode.Open, FileAccess.Read)

        Dim dataLen As Long
        Dim bufData() As Byte = Nothing
        ' The upper bound is f.Length - 1, so a 100-byte file gives a 100-element buffer. A short
        ' read is checked just below.
        ReDim bufData(f.Length - 1)

        dataLen = f.Read(bufData, 0, f.Length)

        If dataLen <> bufData.Length Then
            ReDim Preserve bufData(dataLen)
        End If

        f.Close()

        If bufData Is Nothing Then
            Return False
        End If

        'Open contact file
        Dim licence As SoilMate.SoilMateWeb.LicenceDetail
        ' getLicenceDetail sets lastError itself when it returns Nothing, so no message is set
        ' here.
        licence = getLicenceDetail(bufData)

        If licence Is Nothing Then
            Return False
        End If

        'Check to see if the contact id represents the same Contact Uniqueref as the web adviser
        Dim searchEmail As String = "UniqueRefGlobal = " & SoilMate.Data.DataUtil.formatSQLString(licence.licenceAdviser.uniqueRef.ToString)

        ' Looks for an adviser already holding this licence reference. When one exists, the import
        ' becomes an edit of that adviser.
        Dim dt As DataTable = m_dataUtil.getData("Adviser", searchEmail)
        Dim isUpdate As Boolean = False
        Dim adviserID As Integer = 0

        Dim contactLINQ As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            Dim contactID As Integer = 0

            contactID = dt.Rows(0).Item("ContactID")
            adviserID = dt.Rows(0).Item("AdviserID")

            With contactLINQ
                Dim e = (From x In .Contacts Where x.ContactID = contactID Select x).FirstOrDefault

                ' The licence may be reapplied to the same adviser only while that adviser's
                ' contact email still matches the licence email.
                If Not e Is Nothing Then
                    'Check ensure that the email has not changed
                    If e.Email <> licence.licenceAdviser.email Then
                        m_lastError = "User '" & dt.Rows(0).Item("LoginName") & "' has been licenced using this licenced user"
                        Return False
                    End If
                End If

                ' isUpdate is set even when the Contact row is not found, so the existing
                ' AdviserID is still edited.
                isUpdate = True

            End With

        End If

        'Check to see if licence is still valid before we import it
        If Today > licence.licenceAdviser.dateValidTo Then
            ' The test is Today later than dateValidTo, so a licence whose last valid day is today
            ' is still accepted.
            m_lastError = "The licence file supplied has already expired, please provide a new file"
            Return False
        End If

        Dim s As New SoilMate.SoilMateService.SoilMateService

        Dim userName As String = ""
        ' The user name takes the form "lastName, firstName", for example "Smith, Jo", and becomes
        ' the login name.
        userName = licence.licenceAdviser.lastName & ", " & licence.licenceAdviser.firstName

        ' The service looks up contact and adviser IDs by email and the user name built above.
        ' Either lookup may return Nothing.
        Dim contactID2 As Integer? = s.getContactID(licence.licenceAdviser.email, userName)
        Dim adviserID2 As Integer? = s.getAdviserID(licence.licenceAdviser.email, userName)

        Dim theAdviser As New SoilMate.Data.Adviser

        'We need to create an "ADD" type adviser regardless of whether adviser already to ensure that adviser will be replaced irrespective of whether we created one
        'in this dataset.
        If Not isUpdate Then
            ' When no local adviser holds this licence, an Add is loaded. The service's adviser ID
            ' is passed when known, otherwise 0.
            If adviserID2 Is Nothing Then
                theAdviser.loadDetail(SoilMate.Data.EditModes.Add, 0)
            Else
                theAdviser.loadDetail(SoilMate.Data.EditModes.Add, adviserID2)
            End If
        Else
            theAdviser.loadDetail(SoilMate.Data.EditModes.Edit, adviserID)
        End If

        With theAdviser
            'Login and adviser details
            .LoginName = userName
            ' The imported adviser gets the hash of an empty password rather than a password
            ' entered by the user.
            .Password = hashPassword("")
            .Active = True
        End With

        With licence.licenceAdviser

            'Contact details
            theAdviser.Contact.Surname = .lastName
            theAdviser.Contact.FirstName = .firstName
            theAdviser.Contact.Company = .company
            theAdviser.Contact.Address = .address
            theAdviser.Contact.City = .city
            theAdviser.Contact.State = .state
            theAdviser.Contact.Postcode = .postCode
            theAdviser.Contact.Country = .country
            theAdviser.Contact.PhoneWork = .phoneWork
            theAdviser.Contact.PhoneHome = .phoneHome
            theAdviser.Contact.PhoneMobile = .phoneMobile
            theAdviser.Contact.Fax = .fax
            theAdviser.Contact.Email = .email

        End With

        'Licence 
        theAdviser.Licence = bufData
        ' The raw encrypted bytes are stored, the same buffer that getLicenceDetail decrypted
        ' above, together with the licence's unique reference.
        theAdviser.UniqueRefGlobal = licence.licenceAdviser.uniqueRef


        'add/edit contact and adviser here ie. from licence
        '-----------------------------------------------------------------------------------------
        'Use LINQ to check if a Contact already exists:

        Dim existingContact As SoilMate.Linq.Contact

        With contactLINQ
            ' A match means the service contact already belongs to an adviser with this login,
            ' which sends the save to the plain updateDetail path below.
            existingContact = (From x In .Contacts Where x.ContactID = contactID2 _
                               And x.Advisers.First.LoginName = theAdviser.LoginName Select x).FirstOrDefault
        End With

        Dim updateContact As Boolean = False

        'Record exists so use it
        If Not existingContact Is Nothing Then
            updateContact = True
        End If

        'Make sure contact is set correctly
        If contactID2 = 0 OrElse contactID2 Is Nothing Then
            ' A zero or missing ID is treated as none. Only a real contact ID is assigned to the
            ' adviser.
            contactID2 = Nothing
        Else
            theAdviser.ContactID = contactID2.Value
        End If

        'Make sure adviser is set correctly
        If adviserID2 = 0 OrElse adviserID2 Is Nothing Then
            adviserID2 = Nothing
        End If

        'Update database version numbers for procedures and ensure the primary key range has been set
        Try
            Dim dbVersion As SoilMate.Linq.DBVersion

            With contactLINQ
                dbVersion = (From x In .DBVersions Select x).FirstOrDefault

                If Not dbVersion Is Nothing Then
                    ' The primary key range is set only when DBVersion has a row with either
                    ' series bound empty. An empty DBVersion table skips it, and any exception
                    ' here only shows a warning without stopping the import.
                    If dbVersion.IDSeriesFrom Is Nothing Or dbVersion.IDSeriesTo Is Nothing Then
                        Call DatabaseHelper.SetPrimaryKeyRange(licence.licenceAdviser.email)
                    End If
                End If

            End With

            contactLINQ = Nothing
        Catch ex As Exception
            MsgBox("WARNING : There was a problem with finalizing database procedures, please contact the Helpdesk before using the application.", MsgBoxStyle.Exclamation, "Database")

        End Try

        ' updateDetailCP is used when the service found a contact that is not yet linked to this
        ' login. Otherwise updateDetail saves the adviser and contact as loaded.
        If Not contactID2 Is Nothing And updateContact = False Then
            ' Exceptions from updateDetailCP are caught, and the import carries on to set the
            ' current user.
            Try
                If theAdviser.updateDetailCP(adviserID2, contactID2, Nothing) = False Then
                    m_lastError = "Unable to update the adviser licence details" & vbNewLine & "Error: " & theAdviser.LastError
                    Return False
                End If
            Catch ex As Exception

            End Try
        Else
            If theAdviser.updateDetail(Nothing) = False Then
                m_lastError = "Unable to update the adviser licence details" & vbNewLine & "Error: " & theAdviser.LastError
                Return False
            End If
        End If

        'Set the current user
        g_currentUserAdviserID = theAdviser.ID
        ' Together with the ID set just above, the current user's display name takes the form
        ' "FirstName Surname", for example "Jo Smith".
        g_currentUserAdviserName = theAdviser.Contact.FirstName & " " & theAdviser.Contact.Surname

        ' isValid is never changed after it is initialised, so a completed import returns True.
        Return isValid

    End Function

    ''' <summary>
    ''' Runs an interactive licence import. The user picks a file and accepts the agreement, and the
    ''' licence is checked for version 1, duplicate use and expiry before the adviser is saved. Add
    ''' mode also collects the login, password and contact details, EditWithPassword collects only a
    ''' new password, and Edit collects neither. Returns the decrypted detail, or Nothing with
    ''' lastError set.
    ''' </summary>
    Public Function getLicence(ByVal getLicenceMode As getLicenceModes, ByVal adviserID As Long) As SoilMate.SoilMateWeb.LicenceDetail

        Dim theAdviser As SoilMate.Data.Adviser
        Dim editMode As SoilMate.Data.EditModes

        Dim dr As DialogResult

        ' Any mode other than Add, Edit or EditWithPassword is rejected before the adviser or any
        ' file is loaded.
        Select Case getLicenceMode

            Case getLicenceModes.Add
                editMode = SoilMate.Data.EditModes.Add
            Case getLicenceModes.Edit, getLicenceModes.EditWithPassword
                editMode = SoilMate.Data.EditModes.Edit
            Case Else
                m_lastError = "Invalid mode for getLicence (" & getLicenceMode.ToString & ")"
                Return Nothing
        End Select

        theAdviser = New SoilMate.Data.Adviser
        If theAdviser.loadDetail(editMode, adviserID) = False Then
            m_lastError = "Error loading adviser details." & vbNewLine & "Error: " & theAdviser.LastError
            Return Nothing
        End If

        'Load the licence file
        Dim licenceBuf() As Byte = loadLicence()
        ' loadLicence and getLicenceDetail set lastError themselves when they return Nothing.
        If licenceBuf Is Nothing Then Return Nothing

        Dim licenceDetail As SoilMate.SoilMateWeb.LicenceDetail

        licenceDetail = getLicenceDetail(licenceBuf)
        If licenceDetail Is Nothing Then Return Nothing

        ' Only licence format version 1 is accepted. Any other value, for example 2, is rejected
        ' with that version shown in the message.
        Select Case licenceDetail.version
            Case 1
            Case Else
                m_lastError = "The version of licence file is not compatible with this version of the software (" & CStr(licenceDetail.version) & ")"
                Return Nothing
        End Select

        'View the licence agreement
        Dim f As New frmLicenceAgreement(licenceDetail)
        dr = f.ShowDialog
        f.Dispose()

        If dr <> DialogResult.OK Then
            m_lastError = "User cancelled operation"
            Return Nothing
        End If

        'Check to see if the licence file has already been imported
        Dim searchEmail As String = "UniqueRefGlobal = " & SoilMate.Data.DataUtil.formatSQLString(licenceDetail.licenceAdviser.uniqueRef.ToString)

        ' In Edit mode the adviser being edited is excluded, so reapplying a licence to its own
        ' adviser is allowed. For example, adviserID 7 appends " AND AdviserID <> 7".
        If editMode = SoilMate.Data.EditModes.Edit Then
            searchEmail &= " AND AdviserID <> " & CStr(adviserID)
        End If

        Dim dt As DataTable = m_dataUtil.getData("Adviser", searchEmail)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            m_lastError = "User '" & dt.Rows(0).Item("LoginName") & "' has been licenced using this licenced user"
            Return Nothing
        End If

        'Check to see if licence is still valid before we import it
        If Today > licenceDetail.licenceAdviser.dateValidTo Then
            ' The expiry test matches SaveLicenceV5: a licence that runs out today still passes.
            m_lastError = "The licence file supplied has already expired, please provide a new file"
            Return Nothing
        End If


        Select Case getLicenceMode

            Case getLicenceModes.Add
                'Show password setup screen
                Dim f2 As New frmNewLogon(frmNewLogon.loadModes.NewUser,
                                         licenceDetail.licenceAdviser.lastName & ", " & licenceDetail.licenceAdviser.firstName, Nothing)

                ' The login and password are copied before the result is checked, but a cancel
                ' returns before anything is saved.
                dr = f2.ShowDialog
                theAdviser.LoginName = f2.user
                theAdviser.Password = f2.password
                theAdviser.Active = True
                f2.Dispose()

                If dr <> DialogResult.OK Then 'User did not press ok
                    m_lastError = "User cancelled operation"
                    Return Nothing
                End If

                'Adviser details
                With licenceDetail.licenceAdviser

                    'Contact details
                    theAdviser.Contact.Surname = .lastName
                    theAdviser.Contact.FirstName = .firstName
                    theAdviser.Contact.Company = .company
                    theAdviser.Contact.Address = .address
                    theAdviser.Contact.City = .city
                    theAdviser.Contact.State = .state
                    theAdviser.Contact.Postcode = .postCode
                    theAdviser.Contact.Country = .country
                    theAdviser.Contact.PhoneWork = .phoneWork
                    theAdviser.Contact.PhoneHome = .phoneHome
                    theAdviser.Contact.PhoneMobile = .phoneMobile
                    theAdviser.Contact.Fax = .fax
                    theAdviser.Contact.Email = .email


                End With

            ' Only the password changes here; LoginName keeps the value loaded for the adviser.
            Case getLicenceModes.EditWithPassword
                'Show password setup screen
                Dim f2 As New frmNewLogon(frmNewLogon.loadModes.NewPassword,
                                         theAdviser.LoginName, Nothing)

                dr = f2.ShowDialog
                theAdviser.Password = f2.password
                f2.Dispose()

                If dr <> DialogResult.OK Then 'User did not press ok
                    m_lastError = "User cancelled operation"
                    Return Nothing
                End If

        End Select

        ' Edit mode skips both prompts and only replaces the stored licence bytes and reference
        ' before the first save.
        theAdviser.Licence = licenceBuf
        theAdviser.UniqueRefGlobal = licenceDetail.licenceAdviser.uniqueRef

        'Update the licence details
        theAdviser.updateDetail(Nothing)


        'Finalize the database for procedures and setup SetPrimaryKeyRange
        Dim contactLINQ As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

        Try
            Dim dbVersion As SoilMate.Linq.DBVersion

            With contactLINQ
                dbVersion = (From x In .DBVersions Select x).FirstOrDefault

                If Not dbVersion Is Nothing Then
                    ' The same primary key range rule as in SaveLicenceV5 applies: the range is
                    ' set only when a series bound is empty. A failure shows a warning and does
                    ' not stop the import.
                    If dbVersion.IDSeriesFrom Is Nothing Or dbVersion.IDSeriesTo Is Nothing Then
                        Call DatabaseHelper.SetPrimaryKeyRange(licenceDetail.licenceAdviser.email)

                    End If
                End If

            End With

            contactLINQ = Nothing
        Catch ex As Exception
            MsgBox("WARNING : Database is out of date.", MsgBoxStyle.Exclamation, "Database")

        End Try

        'Add/Update Contact and Adviser records
        '-----------------------------------------------------------------------------------------
        'Use LINQ to check if a Contact already exists:

        Dim s As New SoilMate.SoilMateService.SoilMateService

        Dim contactID As Integer?
        Dim adviserID2 As Integer?

        ' The IDs come from the service, looked up by licence email and login name. In Add mode
        ' the login name is the one the user just entered.
        adviserID2 = s.getAdviserID(licenceDetail.licenceAdviser.email, theAdviser.LoginName)
        contactID = s.getContactID(licenceDetail.licenceAdviser.email, theAdviser.LoginName)

        Dim existingContact As SoilMate.Linq.Contact

        Try
            contactLINQ = New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)

            Dim existingLoginName As String = ""

            With contactLINQ

                ' existingLoginName stays empty when no adviser has this login, which makes the
                ' contact query below match nothing.
                Dim existingAdviser As SoilMate.Linq.Adviser = (From x In .Advisers Where x.LoginName = theAdviser.LoginName).FirstOrDefault

                If Not existingAdviser Is Nothing Then
                    existingLoginName = existingAdviser.LoginName
                End If

                ' The second condition does not involve the contact row. It passes only when an
                ' adviser with this login exists.
                existingContact = (From x In .Contacts Where x.ContactID = contactID _
                                   And existingLoginName = theAdviser.LoginName Select x).FirstOrDefault

                'We need to create an "ADD" type licence regardless of whether the Contact already exists to ensure
                'that the contact will be replaced even if the contact is blank.
                'Reason: user may have created a new contact during import or imported to the wrong Contact record
                Dim updateContact As Boolean = False

                'Record exists so use it
                If Not existingContact Is Nothing Then
                    updateContact = True
                End If

                ' As in SaveLicenceV5, updateDetailCP links the adviser to a service contact not
                ' yet tied to this login, and otherwise updateDetail saves again. Exceptions in
                ' this block are caught, and the success message is still shown afterwards.
                If Not contactID Is Nothing And updateContact = False Then
                    theAdviser.updateDetailCP(adviserID2, contactID, Nothing)
                Else
                    If theAdviser.updateDetail(Nothing) = False Then
                        m_lastError = "Unable to update the adviser licence details" & vbNewLine & "Error: " & theAdviser.LastError
                        Return Nothing
                    End If
                End If
            End With

            contactLINQ = Nothing

        Catch ex As Exception

        End Try

        ' Only a newly added adviser becomes the current user; edits leave the current user
        ' unchanged.
        If getLicenceMode = getLicenceModes.Add Then
            'Set the current user
            g_currentUserAdviserName = theAdviser.Contact.FirstName & " " & theAdviser.Contact.Surname
            g_currentUserAdviserID = theAdviser.ID

        End If

        MsgBox("Licence details updated sucessfully", MsgBoxStyle.Information, Nothing)
        Return licenceDetail

    End Function

    ''' <summary>
    ''' Asks the user for a .lic file, starting in the folder remembered from the last pick, and
    ''' returns the file's bytes. It returns Nothing with lastError set if the user cancels or the
    ''' file cannot be read.
    ''' </summary>
    Public Function loadLicence() As Byte()

        'Show open file dialog
        Dim dlg As New OpenFileDialog

        With dlg


            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".lic"
            .Filter = "Licence files (*.lic)|*.lic"
            .FilterIndex = 1
            ' GetSetting returns the user's Personal folder when no LicencePath has been saved
            ' yet.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "LicencePath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
            .FileName = ""
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Licence File Selection"

        End With

        Dim dr As DialogResult = dlg.ShowDialog

        Dim filename As String = dlg.FileName
        dlg.Dispose()
        dlg = Nothing

        ' The folder is saved only after OK, so a cancelled dialog keeps the previously remembered
        ' folder.
        If dr <> DialogResult.OK Then
            m_lastError = "User cancelled operation"
            Return Nothing
        End If

        'Update default licence path
        SaveSetting(ApplicationTitle, "System", "LicencePath", Path.GetDirectoryName(filename))

        'Open the licence file
        Dim f As FileStream = Nothing

        Try
            f = New FileStream(filename, FileMode.Open, FileAccess.Read)

            Dim dataLen As Long
            Dim bufData() As Byte = Nothing
            ReDim bufData(f.Length - 1)

            ' Read may return fewer bytes than requested, so the count is compared with the buffer
            ' size.
            dataLen = f.Read(bufData, 0, f.Length)

            If dataLen <> bufData.Length Then
                ReDim Preserve bufData(dataLen)
            End If

            Return bufData

        Catch ex As Exception
            m_lastError = "Error opening licence file '" & filename & "'" & vbNewLine & "Error: " & ex.Message
            Return Nothing
        Finally
            ' The stream is closed on both success and failure. f is Nothing if the FileStream
            ' constructor threw.
            If Not f Is Nothing Then f.Close()
        End Try

    End Function

    ''' <summary>
    ''' Decrypts a licence buffer with the LicenceKeys key and IV and deserialises the plain text as
    ''' XML into a LicenceDetail. SaveLicenceV5 and getLicence both call it, and they store the same
    ''' buffer on the adviser.
    ''' </summary>
    Public Function getLicenceDetail(ByVal licenceBuf() As Byte) As SoilMate.SoilMateWeb.LicenceDetail
        'Load the licence detail

        Dim licence As New SoilMate.SoilMateWeb.LicenceDetail
        Dim keys As New SoilMate.SoilMateWeb.LicenceKeys

        Dim memStrm As MemoryStream
        Try
            ' A Nothing buffer makes the MemoryStream constructor throw. That is caught here, and
            ' the method returns Nothing with lastError set.
            memStrm = New MemoryStream(licenceBuf)
        Catch ex As Exception
            m_lastError = "Error loading licence." & vbNewLine & "Error: " & ex.Message
            Return Nothing
        End Try

        Dim r As New RijndaelManaged
        ' Read mode decrypts as the serializer pulls bytes, so no separate decrypted copy is
        ' built. Data that fails to decrypt or parse surfaces as an exception from Deserialize and
        ' is caught below.
        Dim cryptStream As New System.Security.Cryptography.CryptoStream(memStrm, r.CreateDecryptor(keys.key, keys.IV), _
                                     System.Security.Cryptography.CryptoStreamMode.Read)

        Try
            Dim reader As New XmlSerializer(GetType(SoilMate.SoilMateWeb.LicenceDetail))
            licence = CType(reader.Deserialize(cryptStream), SoilMate.SoilMateWeb.LicenceDetail)

            Return licence
        Catch ex As Exception
            m_lastError = "Error loading licence detail." & vbNewLine & "Error: " & ex.Message
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the SHA-1 hash of the bytes from convByte, which is always 20 bytes long.
    ''' SaveLicenceV5 stores the hash of an empty string, and comparePassword compares two such
    ''' hashes.
    ''' </summary>
    Public Function hashPassword(ByVal password As String) As Byte()
        ' Convert the input string to a byte array and compute the hash. 
        Dim passwordBytes() As Byte = SoilMate.Data.DataUtil.convByte(password)
        Dim sha1 As SHA1CryptoServiceProvider = New SHA1CryptoServiceProvider

        Return sha1.ComputeHash(passwordBytes)
    End Function

    Public Function comparePassword(ByVal password1 As Byte(), ByVal password2 As Byte()) As Boolean

        ' Nothing on either side counts as a mismatch, even when both sides are Nothing.
        If password1 Is Nothing Or password2 Is Nothing Then Return False
        ' The lengths must match first. Two 20-byte hashes are then compared byte by byte,
        ' stopping at the first difference.
        If password1.Length <> password2.Length Then Return False
        Dim c As Integer

        For c = 0 To password1.Length - 1
            If password1(c) <> password2(c) Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Performs a handshake with the native library: a random value is sent with version 1, and the
    ''' returned integer must equal one byte of the uppercase MD5 hex digest of that value's decimal
    ''' text. Any exception, including failure to load the library, counts as invalid.
    ''' </summary>
    Private Function isValidDll() As Boolean

        Try
            'DLL version 1
            '---------------------------------------------------------------------------------------
            Dim rndVal As UInteger, versionVal As Integer

            ' Random.Next returns a non-negative Integer, so the value always fits in UInteger.
            rndVal = New Random().Next()

            versionVal = bpsadmin2_hello(1, rndVal)

            Dim s1 As String

            'Check validity
            '---------------------------------------------------------------------------------------
            s1 = FormsAuthentication.HashPasswordForStoringInConfigFile(CStr(rndVal), "MD5").ToUpper

            ' rndVal Mod 16 picks one of the 16 bytes in the 32-character digest. For example,
            ' rndVal Mod 16 = 5 selects the two hex characters at index 10, which parse to a value
            ' from 0 to 255 that the library's return value must match.
            If s1.Length = (32) AndAlso versionVal = Convert.ToInt32(s1.Substring((rndVal Mod 16) * 2, 2), 16) Then
                Return True
            End If

        Catch ex As Exception
            Return False

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns the machine key string from the native library only after isValidDll passes. It
    ''' returns Nothing when the handshake fails or the call throws.
    ''' </summary>
    Public Function getMachineKey() As String
        getMachineKey = Nothing

        If Me.isValidDll = True Then
            Try
                Dim s1 As String

                s1 = bpsadmin2_getMachineKey()
                ' Marshal.PtrToStringAnsi reads the returned pointer as a null-terminated ANSI
                ' string.
                getMachineKey = Marshal.PtrToStringAnsi(s1)
            Catch ex As Exception
                Return Nothing
            End Try
        End If

    End Function

End Class
End Namespace
