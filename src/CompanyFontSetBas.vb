'The program's font-setting holder: F127 keeps the font of each printed field of the invoice in
'one, as a name, a size, the numeric FontStyle and the bold, italic and strikethrough flags that
'are added to that style.
Module CompanyFontSetBas
    Public Structure FontSetingX
        Public FontName As String
        Public FontSize As Single
        Public FontStyle As Integer
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontStrikethru As Boolean
    End Structure
End Module
