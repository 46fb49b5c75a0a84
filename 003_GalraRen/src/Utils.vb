Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.ComponentModel
Imports System.IO


Public Class ZipUtils

    Public Sub New()
        _zipList = New List(Of String)
    End Sub

	Private _sourceDir As String

	Public Property SourceDir() As String
		Get
			Return _sourceDir
		End Get

		Set(ByVal value As String)
			_sourceDir = value
		End Set
	End Property

	Private _targetDir As String

	Public Property TargetDir() As String
		Get
			Return _targetDir
		End Get

		Set(ByVal value As String)
			_targetDir = value
		End Set
	End Property

	Private _testMode As Boolean

	Public Property TestMode() As Boolean
		Get
			Return _testMode
		End Get

		Set(ByVal value As Boolean)
			_testMode = value
		End Set
	End Property

	Private _worker As BackgroundWorker

	Public Property Worker() As BackgroundWorker
		Get
			Return _worker
		End Get

		Set(ByVal value As BackgroundWorker)
			_worker = value
		End Set
	End Property

	Private _dweArgs As DoWorkEventArgs

	Public Property DweArgs() As DoWorkEventArgs
		Get
			Return _dweArgs
		End Get

		Set(ByVal value As DoWorkEventArgs)
			_dweArgs = value
		End Set
	End Property

	Private Shared fz As FastZip = New FastZip()

	Public Sub ExtractZip(ByVal zipFilename As String, ByVal targetDir As String)

		Try
			fz.ExtractZip(zipFilename, targetDir, FastZip.Overwrite.Always, Nothing, "", "", True)

		Catch err As Exception
			Debug.WriteLine(err.Message)
		End Try

	End Sub

	Public Sub ExtractAllZips()
		Dim d1 As DirectoryInfo = New DirectoryInfo(_sourceDir)
		Dim d2 As DirectoryInfo = New DirectoryInfo(_targetDir)
		_iUnzip = 0

		extrAllZipsRecursive(d1, d2)

	End Sub

	Private _iUnzip As Integer
	Private Sub extrAllZipsRecursive(ByVal d1 As DirectoryInfo, ByVal d2 As DirectoryInfo)

		For Each fi As FileInfo In d1.GetFiles
			If _worker.CancellationPending Then
				_dweArgs.Cancel = True
				Return
			End If

			If fi.Extension = ".zip" Then
				_iUnzip = _iUnzip + 1
				Dim iPercent As Integer = CInt(_iUnzip * 100 / ZipList.Count)
				Worker.ReportProgress(iPercent, fi.FullName)
				If Not _testMode Then
					Me.ExtractZip(fi.FullName, d2.FullName)
				Else
					System.Threading.Thread.Sleep(50)
				End If
			End If

		Next

		' Process subdirectories
		For Each d1Sub As DirectoryInfo In d1.GetDirectories

			Dim d2Sub As DirectoryInfo = d2.CreateSubdirectory(d1Sub.Name)
			Me.extrAllZipsRecursive(d1Sub, d2Sub)

		Next

	End Sub

	Public Sub DeleteAllZipsInDir()
		Dim di As DirectoryInfo = New DirectoryInfo(_sourceDir)

		delAllZipsRec(di)

	End Sub

	Private Sub delAllZipsRec(ByVal d1 As DirectoryInfo)
		Dim fi As FileInfo
		Dim dirs() As IO.DirectoryInfo
		Dim di As IO.DirectoryInfo

		For Each fi In d1.GetFiles()
			If fi.Extension = ".zip" Then
				If Not _testMode Then
					fi.Delete()
				End If

			End If

		Next

		' Process subdirectories
		dirs = d1.GetDirectories
		For Each di In dirs

			delAllZipsRec(di)

		Next

	End Sub

	Private _zipList As List(Of String)

	Public ReadOnly Property ZipList() As List(Of String)
		Get
			Return _zipList

		End Get
	End Property

	Public Sub FindAllZipsInDir()
		Dim di As DirectoryInfo = New DirectoryInfo(_sourceDir)

		_zipList.Clear()
		findAllZipsRec(di)
	End Sub

	Private Sub findAllZipsRec(ByVal d1 As IO.DirectoryInfo)
		Dim fi As FileInfo
		Dim dirs() As IO.DirectoryInfo
		Dim di As IO.DirectoryInfo

		For Each fi In d1.GetFiles()
			If fi.Extension = ".zip" Then
				_zipList.Add(fi.FullName)
			End If
		Next

		' Process subdirectories
		dirs = d1.GetDirectories
		For Each di In dirs
			findAllZipsRec(di)
		Next
	End Sub

End Class 'ZipUtils

Class WaitCursor
	Implements IDisposable

	Private _frm As Form
	' Flag: Has Dispose already been called? 
	' To detect redundant calls
	Private disposedValue As Boolean = False

	' IDisposable
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not disposedValue Then
			If disposing Then
				' Free other state (managed objects).
			End If

			' set cursor to default
			_frm.Cursor = Cursors.Default

			' Free your own state (unmanaged objects).
			' Set large fields to null.
		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	Public Sub New(ByVal frm As Form)
		_frm = frm
		_frm.Cursor = Cursors.WaitCursor
	End Sub

End Class 'WaitCursor

''' <summary>
''' Reads single entries of a zipped tarot deck without extracting it. Entry names are matched
''' ignoring case.
''' </summary>
Module ZipDeckFunctions

	' The entry's image, or Nothing when the archive or the entry is missing or not an image.
	Public Function UnzipBitmapFromZipArchiveToMemory(ByVal strZipPath As String, ByVal strEntryName As String) As Bitmap
		Try
			Using zf As New ZipFile(strZipPath)
				Dim iEntry As Long = zf.FindEntry(strEntryName, True)
				If iEntry < 0 Then Return Nothing
				' The Bitmap keeps reading its stream, so the bytes go to a stream of its own.
				Dim ms As New MemoryStream()
				zf.GetInputStream(iEntry).CopyTo(ms)
				Return New Bitmap(ms)
			End Using
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	' The first line of the archive's decktitle.txt, or "" when there is none.
	Public Function UnzipDeckTitleFileFromZipArchive(ByVal strZipPath As String) As String
		Try
			Using zf As New ZipFile(strZipPath)
				Dim iEntry As Long = zf.FindEntry(mytarotdecktitlefile, True)
				If iEntry < 0 Then Return ""
				Using sr As New StreamReader(zf.GetInputStream(iEntry))
					Dim strTitle As String = sr.ReadLine()
					If strTitle Is Nothing Then Return ""
					Return strTitle.Trim()
				End Using
			End Using
		Catch ex As Exception
			Return ""
		End Try
	End Function

	' True when the file opens as a zip archive whose entries all pass their checks.
	Public Function IsValidZipFile(ByVal strPath As String) As Boolean
		Try
			Using zf As New ZipFile(strPath)
				Return zf.TestArchive(True)
			End Using
		Catch ex As Exception
			Return False
		End Try
	End Function

End Module
