Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 を起動した時と同じように開き、その中の Private なフィールドと処理を呼ぶための道具。
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Includes non-public and static members, so Form1's private fields and handlers can be
    ''' reached by name.
    ''' </summary>
    Private Const All As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static

    Function Field(ByVal Target As Object, ByVal Name As String) As Object
        ' With a wrong name GetField returns Nothing, and GetValue then throws
        ' NullReferenceException rather than naming the field.
        Return Target.GetType().GetField(Name, All).GetValue(Target)
    End Function

    Sub Set_Field(ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        Target.GetType().GetField(Name, All).SetValue(Target, Value)
    End Sub

    Function [Call](ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        ' Invoke wraps any exception from the handler in TargetInvocationException, and an
        ' overloaded name makes GetMethod throw AmbiguousMatchException.
        Return Target.GetType().GetMethod(Name, All).Invoke(Target, Args)
    End Function

    ''' <summary>Form1 を表示して Form1_Load を通す。</summary>
    Function Start_Form() As Form1
        Dim f As New Form1
        f.Show()
        ' DoEvents lets queued window messages such as layout and paint run before the test starts
        ' working on the form.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>機能ボタン（Tag 0〜7）を押す。</summary>
    Sub Press(ByVal f As Form1, ByVal Tag As Integer)
        ' Goes through reflection, so the shared handler runs even while the button is disabled;
        ' the chosen button is passed as sender.
        [Call](f, "Button_Click", CType(Field(f, "Function_Button"), Button())(Tag), EventArgs.Empty)
    End Sub

    ''' <summary>写真ファイルをピクチャーボックスにドロップする。</summary>
    Sub Drop(ByVal f As Form1, ByVal Path As String)
        Dim Data As New DataObject(DataFormats.FileDrop, New String() {Path})
        ' Calls the drop handler directly with a one-file FileDrop payload, zero key state and
        ' position, and Copy as both the allowed and the current effect.
        [Call](f, "Picture_Box_DragDrop", f.Picture_Box, New DragEventArgs(Data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Function Mouse(ByVal X As Integer, ByVal Y As Integer, Optional ByVal Delta As Integer = 0) As MouseEventArgs
        ' A Delta of 120 is one wheel notch forward, and -120 is one notch back.
        Return New MouseEventArgs(MouseButtons.Left, 1, X, Y, Delta)
    End Function

    ''' <summary>
    ''' 灰色(100,100,100)で (10,20) だけ赤い写真を作る。JPEG には撮影情報（EXIF）を入れられる。
    ''' </summary>
    Function Make_Photo(ByVal W As Integer, ByVal H As Integer, Optional ByVal Format As String = "png", Optional ByVal Exif As Boolean = False) As String
        ' A fresh GUID name on each call keeps the photos of different tests apart.
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath(), "gb_" & Guid.NewGuid().ToString("N") & "." & Format)
        Using b As New Bitmap(W, H)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.FromArgb(100, 100, 100))
            End Using
            ' W must be above 10 and H above 20 for this pixel to exist.
            b.SetPixel(10, 20, Color.Red)
            ' Any format other than "png" is written as JPEG, whatever the extension.
            If Format = "png" Then
                b.Save(Path, ImageFormat.Png)
                Return Path
            End If
            Using ms As New MemoryStream
                b.Save(ms, ImageFormat.Jpeg)
                Dim Jpeg As New List(Of Byte)(ms.ToArray())
                If Exif Then
                    Dim App1 = Exif_Block()
                    ' The segment goes in after the first two bytes of the JPEG stream. Its
                    ' big-endian length counts the two length bytes but not the marker, so a
                    ' 200-byte payload gives 202, written as 0 and 202.
                    Jpeg.InsertRange(2, New Byte() {&HFF, &HE1, CByte((App1.Length + 2) \ 256), CByte((App1.Length + 2) Mod 256)}.Concat(App1))
                End If
                File.WriteAllBytes(Path, Jpeg.ToArray())
            End Using
        End Using
        Return Path
    End Function

    ''' <summary>
    ''' リトルエンディアンの EXIF（メーカー、機種、シャッター速度、絞り値、ISO感度、撮影日時、露出補正）。
    ''' </summary>
    Private Function Exif_Block() As Byte()
        ' This is the offset of the long-value area from the start of the TIFF header. The 8
        ' header bytes plus the first directory (2 + 3 × 12 + 4) end at 50. The second directory
        ' (2 + 5 × 12 + 4 = 66) then ends at 116.
        Const Data_Start As Integer = 116
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Dim Data As New List(Of Byte)
        ' Each entry is 12 bytes: tag, type, count and a 4-byte field. That field holds the value
        ' itself, zero-padded, or, for values longer than 4 bytes, an offset into Data.
        Dim Entry = Sub(Tag As Integer, Type As Short, Count As Integer, Value As Byte())
                        w.Write(CUShort(Tag)) : w.Write(Type) : w.Write(Count)
                        If Value.Length <= 4 Then
                            ' New Byte(3 - n) has 4 - n elements, so a 2-byte short gets 2 padding
                            ' bytes.
                            w.Write(Value) : w.Write(New Byte(3 - Value.Length) {})
                        Else
                            w.Write(Data_Start + Data.Count) : Data.AddRange(Value)
                        End If
                    End Sub
        ' Appends a NUL, so each count passed below is the string length plus one; for example, 9
        ' letters give 10.
        Dim Ascii = Function(s As String) Text.Encoding.ASCII.GetBytes(s & Chr(0))
        ' Produces 8 bytes: the numerator and then the denominator, each a 32-bit integer.
        Dim Ratio = Function(n As Integer, d As Integer) BitConverter.GetBytes(n).Concat(BitConverter.GetBytes(d)).ToArray()

        w.Write(New Byte() {&H49, &H49, &H2A, 0, 8, 0, 0, 0})
        w.Write(CShort(3))
        Entry(&H10F, 2, 10, Ascii("TestMaker"))
        Entry(&H110, 2, 10, Ascii("TestCam X"))
        ' The value 50 is the offset where the second directory begins, as worked out for
        ' Data_Start.
        Entry(&H8769, 4, 1, BitConverter.GetBytes(50))
        ' A zero next-directory offset closes the first directory.
        w.Write(0)
        w.Write(CShort(5))
        Entry(&H829A, 5, 1, Ratio(1, 250))
        Entry(&H829D, 5, 1, Ratio(28, 10))
        Entry(&H8827, 3, 1, BitConverter.GetBytes(CShort(200)))
        Entry(&H9003, 2, 20, Ascii("2024:05:01 12:34:56"))
        Entry(&H9204, 10, 1, Ratio(-7, 10))
        w.Write(0)
        ' The long values collected by Entry follow both directories, at the offset Data_Start
        ' assumed.
        w.Write(Data.ToArray())
        ' Puts the identifier and two NULs in front of the TIFF bytes.
        Return Text.Encoding.ASCII.GetBytes("Exif" & Chr(0) & Chr(0)).Concat(ms.ToArray()).ToArray()
    End Function

End Module
