' Exports patient details from the patient table as tagged text records into a configured export
' file, and imports image files from a configured import folder as patient_images rows. The
' constructor loads the settings from system_settings, and export and import both depend on them.
' Export and MassExport load a patient into the fields, check the record, build its text with
' PATIENT_RECORD and write it with SaveOrAppendFile. ImportXray first moves files named for the
' current patient into that patient's subfolder, then records each file found there. The fields
' hold the current patient between calls, so GetPatientData must run before PATIENT_RECORD.
Option Strict On

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.String
Imports melralin.solutions.swdbhelper.dbHelper
Imports melralin.solutions.globals.swglobals

Public Class BiokinemetricsPatientInfoFile

	Dim biokinemetricsExportPath As String
	Dim biokinemetricsImportPath As String

	Dim biokinemetricsImageTypeId As Integer
	Dim interfaceCompany As String
	''' <summary>
	''' The current patient. Import, the per-patient SQL and MassExport all use it, and MassExport
	''' overwrites it for each id it processes.
	''' </summary>
	Dim patient_id As Int32

	Dim patientNumber As String
	Dim patientName As String
	Dim first_name As String
	Dim last_name As String
	Dim patientBirthDate As String
	Dim patientGender As String
	Dim patientEmail As String
	
	Dim patientHomePhone As String
	Dim patientMobilePhone As String
	''' <summary>
	''' Text waiting to be written. Export replaces it with one record, while MassExport appends to
	''' it, so records from every valid patient build up until the single write.
	''' </summary>
	Dim patientFileString As String
	''' <summary>
	''' The export file name from the settings, shared by all patients; SettingsCompleted requires
	''' it to be non-empty.
	''' </summary>
	Dim patientFileName As String
	Dim newLine As String = vbCrLf

	''' <summary>
	''' Settings are read here, so SettingsCompleted, Export and ImportXray can be called right
	''' after construction.
	''' </summary>
	Sub New(ByVal patientId As Integer)

		patient_id = patientId

		GetImportExportSettings()

	End Sub

	Public Sub Export()

		If SettingsCompleted Then

			' The match is exact. When the configured company differs, the method returns without
			' any message.
			If interfaceCompany = "Biokinemetrics" Then

				GetPatientData()

				If ValidatePatientInfo Then

					' Assignment rather than append, so a single export writes only this patient;
					' SaveOrAppendFile still appends it to an existing file.
					patientFileString = PATIENT_RECORD()
					If SaveOrAppendFile() Then
						MsgBox("Patient file exported.")
					Else
						MsgBox("Patient file failed to export.")
					End If

				Else

					MsgBox("Patient must have a date of birth and gender.")

				End If

			End If

		Else

				MsgBox("The export settings for Biokinemetrics have not been set.")

		End If


	End Sub

	Public Sub MassExport(ByVal patientIds As ArrayList)

		If SettingsCompleted Then

			If interfaceCompany = "Biokinemetrics" Then

				For Each patientId As Integer In patientIds

					patient_id = patientId
					' Needed because GetPatientData sets birth date and gender only when they map,
					' and sets nothing when no row is found. Without the reset, values from the
					' previous patient would carry into this record.
					ResetPatientInfo()
					GetPatientData()

					' Patients that fail the check are skipped without a message, and the loop
					' goes on.
					If ValidatePatientInfo Then

					   patientFileString += PATIENT_RECORD()

					End If

				Next

				SaveOrAppendFile()

				MsgBox("Mass export finished.")

			End If

		Else

			MsgBox("The export settings for Biokinemetrics have not been set.")

		End If


	End Sub

	Private Function ValidatePatientInfo() As Boolean
		
		' In VB, comparing a String to Nothing is also true for an empty string, and an Integer
		' equals Nothing when it is 0. A patient with sex "Other" has no patientGender and is
		' rejected. Or evaluates every operand.
		If patientBirthDate = Nothing Or patientGender = Nothing Or last_name = Nothing Or first_name = Nothing Or patient_id = Nothing Then
			
			Return False

		Else

			Return True

		End If

	End Function

	Public Function SettingsCompleted() As Boolean

		' The import path is not checked here. An image type id of 0 counts as unset.
		If biokinemetricsExportPath <> "" And patientFileName <> "" And biokinemetricsImageTypeId <> Nothing Then

			Return True 

		Else
			
			Return False

		End If

	End Function

	''' <summary>
	''' patient_id and patientFileString are left alone, so ids and accumulated records survive the
	''' reset.
	''' </summary>
	Private Sub ResetPatientInfo()

		patientNumber = Nothing
		first_name = Nothing
		last_name = Nothing
		patientName = Nothing
		patientBirthDate = Nothing
		patientGender = Nothing
		patientEmail = Nothing
		patientHomePhone = Nothing
		patientMobilePhone = Nothing

	End Sub

	Public Sub CreateSubFolders()

		' Only files directly in the import folder are listed; files already moved into subfolders
		' are not revisited.
		Dim filePaths As String() = Directory.GetFiles(biokinemetricsImportPath)

		Dim filePath As String
		Dim fileName As String
		Dim patientFilePath As String
		Dim patientFolderPath As String

		For Each filePath In filePaths

			fileName = Path.GetFileName(filePath)
			patientFilePath = biokinemetricsImportPath & "\" & fileName
			patientFolderPath = biokinemetricsImportPath & "\" & patient_id.ToString

			' Only names that start with the id and an underscore belong here: 112_a.jpg is not
			' moved into folder 12.
			If fileName.StartsWith(patient_id.ToString + "_") Then

				If Not Directory.Exists(patientFolderPath) Then

					Directory.CreateDirectory(patientFolderPath)

				End If

			' File.Move throws if a file with that name already exists in the patient folder.
			File.Move(patientFilePath, patientFolderPath + "\" + fileName)

			End If

		Next

	End Sub

	Public Sub ImportXray(Optional ByVal autoImport As Boolean = False)

		' For strings, <> Nothing means non-empty, so both a blank path and an image type id of 0
		' stop the import.
		If biokinemetricsImportPath <> Nothing And biokinemetricsImageTypeId <> Nothing Then

			CreateSubFolders()

			Dim subDirs As DirectoryInfo()
			Dim filesInSubDir As FileInfo()

			Dim currentFile As FileInfo
			Dim currentDir As DirectoryInfo

			Dim theDir As New DirectoryInfo(biokinemetricsImportPath)

			' The search pattern is the id itself, so only the subfolder named after this patient
			' is matched.
			subDirs = theDir.GetDirectories(patient_id.ToString)

			For Each currentDir In subDirs

				' Masks out the Hidden flag so the folder is skipped whatever other attributes it
				' has.
				If (currentDir.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then

					' skip any directories with the hidden attribute turned on, next iteration of the loop.

				Else

					filesInSubDir = currentDir.GetFiles

					For Each currentFile In filesInSubDir

						' Calling this again for the same file adds nothing, because the SQL first
						' checks for an existing row with the same path.
						InsertPatientImage(currentFile)

					Next

				End If

			Next

			If Not autoImport Then

				MsgBox("Finished importing.")

			End If

		Else

			If Not autoImport Then

				MsgBox("Import settings have not been set.")
			
			End If

		End If

	End Sub

	''' <summary>
	''' Builds one T-SQL batch that inserts the file only if this patient has no row with the same
	''' full path. Single quotes in the path are doubled to keep the literal intact.
	''' </summary>
	Private Sub InsertPatientImage(ByVal file As FileInfo)

		Dim sql As String = "declare @nImageId int, @nSequenceNo int "
		sql += "if not exists (select * from patient_images where patient_id = " & patient_id.ToString & " and image_path = '" & file.FullName.Replace("'", "''") & "') "
		sql += " begin "

		' image_id is one more than the maximum over the whole table, while sequence_no is counted
		' per patient. With a table maximum of 40 and a patient maximum of 3, the new row gets 41
		' and 4; an empty table gives 1 and 1.
		sql += " select @nImageId = max(image_id) from patient_images "
		sql += " select @nSequenceNo = max(sequence_no) from patient_images where patient_id = " & patient_id.ToString
		' The IF covers only the first SELECT, so the increment runs whether or not the value was
		' null.
		sql += " if @nImageId is null select @nImageId = 0 select @nImageId = @nImageId + 1 "
		sql += " if @nSequenceNo is null select @nSequenceNo = 0 select @nSequenceNo = @nSequenceNo + 1 "
		sql += "insert into patient_images (patient_id, image_id, image_type_id, sequence_no, image_dt, image_path, display_on_summary, row_version ) values ("
		sql += patient_id.ToString & ", @nImageId, " & biokinemetricsImageTypeId.ToString & ", @nSequenceNo, dbo.offsetdate(" & gTimeOffset.ToString & "), '" & file.FullName.Replace("'", "''") & "', 'Y', 1) "

		sql += " end "

		ExecuteNonQuery(gDBConnection1, CommandType.Text, sql)

	End Sub

	Public Sub GetImportExportSettings()

		' Only the row with system_id 1 is read. With no row, the fields stay unset and
		' SettingsCompleted returns False.
		Dim sql As String = "SELECT xray_export_path, xray_import_path, xray_patient_file, xray_image_type_id, xray_import_export_company FROM system_settings WHERE system_id = 1 "
		Dim thisDataReader As SqlDataReader

		thisDataReader = ExecuteReader(gDBConnection1, CommandType.Text, sql)

		Do While thisDataReader.Read()

			biokinemetricsExportPath = sNullToEmpty(thisDataReader("xray_export_path"))

			biokinemetricsImportPath = sNullToEmpty(thisDataReader("xray_import_path"))

			biokinemetricsImageTypeId = intNullToEmpty(thisDataReader("xray_image_type_id"))

			patientFileName = sNullToEmpty(thisDataReader("xray_patient_file"))

			interfaceCompany = sNullToEmpty(thisDataReader("xray_import_export_company"))

		Loop

		thisDataReader.Close()

	End Sub
	
	Private Sub GetPatientData()
	
		Dim sGender As String = ""

		Dim sql As String = "SELECT first_name, last_name, sex, date_of_birth, email_address, phone_1, mobile_phone_1 " + _
			"FROM patient " + _
			"WHERE patient_id=" & patient_id.ToString

		Dim thisDataReader As SqlDataReader = ExecuteReader(gDBConnection1, CommandType.Text, sql)

		Do While thisDataReader.Read()

			patientNumber = patient_id.ToString()
			first_name = sNullToEmpty(thisDataReader("first_name"))
			last_name = sNullToEmpty(thisDataReader("last_name"))

			' Caret-separated last and first name, such as "Lee^Ana"; a null part becomes empty
			' text around the caret.
			patientName = sNullToEmpty(thisDataReader("last_name")) & "^" & sNullToEmpty(thisDataReader("first_name"))
			
			If dtNullToEmpty(thisDataReader("date_of_birth")) <> Nothing Then
				' Built as yyyyMMdd with zero-padded month and day, so 7 March 1980 becomes
				' "19800307".
				patientBirthDate = dtNullToEmpty(thisDataReader("date_of_birth")).Year.ToString() + dtNullToEmpty(thisDataReader("date_of_birth")).Month.ToString("00") + dtNullToEmpty(thisDataReader("date_of_birth")).Day.ToString("00")
				
			End If

			sGender = sNullToEmpty(thisDataReader("sex"))

			' Only the exact texts "Female" and "Male" map. Any other value leaves patientGender
			' unset, and validation then fails.
			If sGender = "Female" Then
				patientGender = "F"
			ElseIf sGender = "Male" Then
				patientGender = "M"
			End If

			patientEmail = sNullToEmpty(thisDataReader("email_address"))
            patientHomePhone = sNullToEmpty(thisDataReader("phone_1"))
            ' Spaces, hyphens and parentheses are stripped, so "(555) 123-4567" becomes
            ' "5551234567"; other characters are kept.
            patientHomePhone = patientHomePhone.Replace(" ", "")
            patientHomePhone = patientHomePhone.Replace("-", "")
            patientHomePhone = patientHomePhone.Replace("(", "")
            patientHomePhone = patientHomePhone.Replace(")", "")
            patientMobilePhone = sNullToEmpty(thisDataReader("mobile_phone_1"))
            patientMobilePhone = patientMobilePhone.Replace(" ", "")
            patientMobilePhone = patientMobilePhone.Replace("-", "")
            patientMobilePhone = patientMobilePhone.Replace("(", "")
            patientMobilePhone = patientMobilePhone.Replace(")", "")

		Loop

		thisDataReader.Close()


	End Sub

	''' <summary>
	''' Always writes a file named patientinfo.txt in the export folder. File.Create truncates any
	''' existing file, and GetBytes adds no byte-order mark.
	''' </summary>
	Public Function SaveExportFile(Optional ByVal _massExport As Boolean = False) As Boolean

        If patientFileString <> Nothing Then

            Dim fileBeginning As String = last_name & "_" & first_name & "_"
            Dim massExport As Boolean = False

            Dim myFile As String
			
            myFile = "patientinfo.txt"
			
			Dim fullPath As String = biokinemetricsExportPath & "\" & myFile
            Dim fileStream As FileStream = File.Create(fullPath)

            Dim patientInfoInBytes As Byte() = New System.Text.UTF8Encoding(True).GetBytes(patientFileString)

            fileStream.Write(patientInfoInBytes, 0, patientInfoInBytes.Length)
            fileStream.Close()
			
			Return True
			
        Else
			
            Return False
			
        End If

    End Function

    ''' <summary>
    ''' Creates the configured file on the first write and appends after that, so repeated exports
    ''' build up records. Returns False and writes nothing when there is no text.
    ''' </summary>
    Public Function SaveOrAppendFile() As Boolean

        If patientFileString <> Nothing Then

            Dim myFile As String
            Dim fullPath As String

            myFile = patientFileName
            fullPath = biokinemetricsExportPath & "\" & myFile

            If Not File.Exists(fullPath) Then

                Dim fileStream As FileStream = File.Create(fullPath)

                Dim patientInfoInBytes As Byte() = New System.Text.UTF8Encoding(True).GetBytes(patientFileString)

                fileStream.Write(patientInfoInBytes, 0, patientInfoInBytes.Length)
                fileStream.Close()

            Else

                File.AppendAllText(fullPath, patientFileString)

            End If

            Return True

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' Fixed section order. Each section is a tag line followed by a value line, and a blank line
    ''' ends the record, so appended records stay separated.
    ''' </summary>
    Public Function PATIENT_RECORD() As String

        Dim patientRecord As String = ""

        patientRecord += "#BEGIN_PATIENT_RECORD" & newLine
        patientRecord += PATIENT_NUMBER()
        patientRecord += PATIENT_NAME()
        patientRecord += PATIENT_BIRTH_DATE()
        patientRecord += PATIENT_GENDER()
        patientRecord += PATIENT_EMAIL()
        patientRecord += PATIENT_HOME_PHONE()
        patientRecord += PATIENT_MOBILE_PHONE()
        patientRecord += "#END_PATIENT_RECORD" & newLine & newLine

        Return patientRecord

    End Function

    ''' <summary>
    ''' A field that is Nothing produces an empty value line, so every tag appears in every record.
    ''' </summary>
    Private Function PATIENT_NUMBER() As String

        Dim patientNumberRecord As String = ""

        patientNumberRecord += "#PATIENT_NUMBER" & newLine
        patientNumberRecord += patientNumber & newLine

        Return patientNumberRecord

    End Function

    Private Function PATIENT_NAME() As String

        Dim patientNameRecord As String = ""

        patientNameRecord += "#PATIENT_NAME" & newLine
        patientNameRecord += patientName & newLine

        Return patientNameRecord

    End Function

    Private Function PATIENT_BIRTH_DATE() As String

        Dim patientBirthDateRecord As String = ""

        patientBirthDateRecord += "#PATIENT_BIRTH_DATE" & newLine
        patientBirthDateRecord += patientBirthDate & newLine

        Return patientBirthDateRecord

    End Function

    Private Function PATIENT_GENDER() As String

        Dim patientGenderRecord As String = ""

        patientGenderRecord += "#PATIENT_GENDER" & newLine
        patientGenderRecord += patientGender & newLine

        Return patientGenderRecord

    End Function

    Private Function PATIENT_EMAIL() As String

        Dim patientEmailRecord As String = ""

        patientEmailRecord += "#PATIENT_EMAIL" & newLine
        patientEmailRecord += patientEmail & newLine

        Return patientEmailRecord

    End Function

    Private Function PATIENT_HOME_PHONE() As String

        Dim patientHomePhoneRecord As String = ""

        patientHomePhoneRecord += "#PATIENT_HOME_PHONE" & newLine
        patientHomePhoneRecord += patientHomePhone & newLine

        Return patientHomePhoneRecord

    End Function

    Private Function PATIENT_MOBILE_PHONE() As String

        Dim patientMobilePhoneRecord As String = ""

        patientMobilePhoneRecord += "#PATIENT_MOBILE_PHONE" & newLine
        patientMobilePhoneRecord += patientMobilePhone & newLine

        Return patientMobilePhoneRecord

    End Function

End Class
