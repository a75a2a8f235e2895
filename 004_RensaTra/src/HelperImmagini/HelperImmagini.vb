' Loads images from a file path or a byte array, turns a file or an Image into bytes, asks the
' user for an image file, and finds ImageList indexes by key. The loaders and converters catch
' every exception and return Nothing, so callers test for Nothing instead of catching. The dialog
' returns an empty string on cancel, and the key lookup returns -1.
Imports System.IO

Namespace HelperImmagini
Public Module HelperImmagini


    ''' <summary>
    ''' Image.FromFile keeps the file locked while the returned image lives. A missing, unreadable
    ''' or zero-sized image gives Nothing.
    ''' </summary>
    Public Function CaricaImmagine(pathImmagine As String) As Image

        Dim img As Image = Nothing

        Try
            img = Image.FromFile(pathImmagine)

            'Se l'immagine non ha dimenzioni significa che non è valida
            If img IsNot Nothing AndAlso (img.Width = 0 Or img.Height = 0) Then
                Return Nothing
            End If

            Return img

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A Nothing array returns before any stream is made. Bytes that do not decode fall into the
    ''' catch.
    ''' </summary>
    Public Function CaricaImmagine(arrayByte as Byte()) as Image
		
		Dim img As Image = Nothing

		Try
			If arrayByte Is Nothing Then
				Return Nothing
			End If
			
			Dim memstream As New MemoryStream(arrayByte)
            img = Image.FromStream(memstream)
            ' The stream is left open: the image reads from it for as long as it lives.

			'Se l'immagine non ha dimenzioni significa che non è valida
			If img IsNot Nothing AndAlso (img.Width = 0 Or img.Height = 0) Then
				Return Nothing
			End If
			
			Return img
			
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

    Public Function ToByte(pathImmagine As String) As Byte()

        If File.Exists(pathImmagine) = False Then
            Return Nothing
        End If

        Try
            Dim fs As New FileStream(pathImmagine, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim br As New BinaryReader(fs)

            ' CInt of the length throws OverflowException for files over 2 GB, and the catch turns
            ' that into Nothing.
            Dim ms As New MemoryStream(br.ReadBytes(CInt(fs.Length)))
            Dim bytes As Byte() = ms.ToArray()
            ms.Close()
            br.Close()
            fs.Close()

            Return bytes
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function ToByte(immagine As Image) As Byte()
        If immagine Is Nothing Then
            Return Nothing
        End If

        Try
            Dim map As New ImageConverter

            ' The encoding is left to ImageConverter. Any exception it raises gives Nothing.
            Dim arrayByte As Byte() = DirectCast(map.ConvertTo(immagine, GetType(Byte())), Byte())
            Return arrayByte
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

	Function ChiediFileImmagine(Optional Cartella As String = "", Optional ChiediDXF As Boolean = False) As String
		
		' Runtime errors are skipped instead of raised, so callers get no exception from here.
		On Error Resume Next
	
		Dim ApriImmagine As New OpenFileDialog()
		ApriImmagine.Title = "Seleziona un file da associare"
		' An empty Cartella falls back to the user's Pictures folder.
		ApriImmagine.InitialDirectory = IIf(Cartella <> "", Cartella, My.Computer.FileSystem.SpecialDirectories.MyPictures)
        If ChiediDXF = True Then
            ' Inside this branch the IIf is always true, so the DXF and DWG filters are always
            ' appended after the image ones.
            ApriImmagine.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF;*.DXF;*.DWG)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF;*.DXF;*.DWG|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png" & IIf(ChiediDXF, "|Disegno CAD (*.dxf)|*.dxf|Disegno CAD (*.dwg)|*.dwg", "")
		Else
			ApriImmagine.Filter = "Immagine (*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF)|*.BMP;*.JPG;*.GIF;*.PNG;*.TIF;*.TIFF|File Bitmap (*.bmp)|*.bmp|JPEG (*.jpg;*.jpeg)|*.jpg;*.jpeg|TIFF (*.tiff;*.tif)|*.tiff;*.tif|GIF (*.gif)|*.gif|PNG (*.png)|*.png"
		End If
		ApriImmagine.CheckFileExists = True
		If ApriImmagine.ShowDialog = Windows.Forms.DialogResult.OK Then
			Return ApriImmagine.FileName
		Else
			' Cancelling returns an empty string, not Nothing.
			Return ""
		End If
		
	End Function

	''' <summary>
	''' Gives -1 when the list is empty, the key is null or empty, or no image has that key.
	''' </summary>
	Public Function GetIndexImageListByKey(listaImmagini As ImageList, keyImmagine As string) as integer

        If listaImmagini.Images.Empty Then Return - 1

        If string.IsNullOrEmpty(keyImmagine) Then Return - 1

        If listaImmagini.Images.ContainsKey(keyImmagine) = False Then Return - 1

        Return listaImmagini.Images.IndexOfKey(keyImmagine)

	End Function
	
End Module
End Namespace
