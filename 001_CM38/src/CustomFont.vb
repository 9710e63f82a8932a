''' <summary>
''' Builds fonts from an embedded font resource, loaded once into a shared private font collection
''' on first use; every property read then returns a new Font of the requested size and style from
''' that collection's first family.
''' </summary>
Module CustomFont
    Private _pfc As System.Drawing.Text.PrivateFontCollection = Nothing
    Public ReadOnly Property GetInstance(ByVal Size As Single, ByVal style As System.Drawing.FontStyle) As System.Drawing.Font
        Get
            If _pfc Is Nothing Then LoadFont()
            Return New System.Drawing.Font(_pfc.Families(0), Size, style)
        End Get
    End Property
    Private Sub LoadFont()
        Try
            ' Load the Font Collection
            _pfc = New System.Drawing.Text.PrivateFontCollection()
            ' Allocates a chunk of memory
            Dim fontMemPointer As System.IntPtr = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(My.Resources.PRESDNTN.Length)
            ' AddMemoryFont takes an unmanaged pointer, so the resource bytes are copied into the
            ' allocated block first.
            System.Runtime.InteropServices.Marshal.Copy(My.Resources.PRESDNTN, 0, fontMemPointer, My.Resources.PRESDNTN.Length)
            ' Add the font to the collection
            _pfc.AddMemoryFont(fontMemPointer, My.Resources.PRESDNTN.Length)
            ' Free the memory
            System.Runtime.InteropServices.Marshal.FreeCoTaskMem(fontMemPointer)
        Catch ex As Exception
            ' Debug.Assert only reports in debug builds; otherwise the error is swallowed here.
            Debug.Assert(False, ex.Message)
        End Try
    End Sub
End Module
