' Holds a table of text constants stored as transformed UTF-8 bytes and hands each one out through
' a numbered accessor. The shared constructor reverses the transform on the whole array once,
' before any accessor can run. After that, each GetStringN returns StringCache(N) if it is already
' filled, or decodes its fixed slice of EncodedData and stores the result there. Slices are packed
' end to end in accessor order, so each offset is the previous offset plus the previous length.
' Adding a string means appending its encoded bytes, adding an accessor whose offset continues
' that chain, and enlarging StringCache.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace StringTable
<StructLayout(LayoutKind.Auto, CharSet:=CharSet.Auto)>
Friend Class StringResources
    ''' <summary>
    ''' The If operator returns the cached string whenever it is not Nothing, so after the first
    ''' call the slot is reused; this slice is bytes 0 through 5.
    ''' </summary>
    Public Shared Function GetString0() As String
        Return If(StringCache(0), Decode(0, 0, 6))
    End Function
    ''' <summary>
    ''' Starts at 6 because GetString0 takes six bytes. The index, offset and length must agree, or
    ''' a neighbouring slice's bytes are read.
    ''' </summary>
    Public Shared Function GetString1() As String
        Return If(StringCache(1), Decode(1, 6, 6))
    End Function
    Public Shared Function GetString2() As String
        ' One byte at 12 = 6 + 6, so the next slice begins at 13.
        Return If(StringCache(2), Decode(2, 12, 1))
    End Function
    Public Shared Function GetString3() As String
        Return If(StringCache(3), Decode(3, 13, 9))
    End Function
    Public Shared Function GetString4() As String
        Return If(StringCache(4), Decode(4, 22, 10))
    End Function
    Public Shared Function GetString5() As String
        ' 32 + 4 = 36, the offset GetString6 uses.
        Return If(StringCache(5), Decode(5, 32, 4))
    End Function
    Public Shared Function GetString6() As String
        ' 26 bytes from 36 end at 62, where GetString7 starts.
        Return If(StringCache(6), Decode(6, 36, 26))
    End Function
    Public Shared Function GetString7() As String
        Return If(StringCache(7), Decode(7, 62, 13))
    End Function
    Public Shared Function GetString8() As String
        Return If(StringCache(8), Decode(8, 75, 13))
    End Function
    Public Shared Function GetString9() As String
        Return If(StringCache(9), Decode(9, 88, 9))
    End Function
    Public Shared Function GetString10() As String
        Return If(StringCache(10), Decode(10, 97, 9))
    End Function
    Public Shared Function GetString11() As String
        Return If(StringCache(11), Decode(11, 106, 12))
    End Function
    Public Shared Function GetString12() As String
        Return If(StringCache(12), Decode(12, 118, 7))
    End Function
    Public Shared Function GetString13() As String
        ' A long slice: 125 bytes starting at 125. The length counts UTF-8 bytes, so the returned
        ' string has fewer characters wherever multi-byte sequences occur.
        Return If(StringCache(13), Decode(13, 125, 125))
    End Function
    Public Shared Function GetString14() As String
        ' 250 = 125 + 125, the end of the slice before it.
        Return If(StringCache(14), Decode(14, 250, 12))
    End Function
    Public Shared Function GetString15() As String
        Return If(StringCache(15), Decode(15, 262, 9))
    End Function
    Public Shared Function GetString16() As String
        ' 271 + 20 = 291, GetString17's offset.
        Return If(StringCache(16), Decode(16, 271, 20))
    End Function
    Public Shared Function GetString17() As String
        Return If(StringCache(17), Decode(17, 291, 8))
    End Function
    Public Shared Function GetString18() As String
        Return If(StringCache(18), Decode(18, 299, 9))
    End Function
    Public Shared Function GetString19() As String
        Return If(StringCache(19), Decode(19, 308, 3))
    End Function
    Public Shared Function GetString20() As String
        Return If(StringCache(20), Decode(20, 311, 10))
    End Function
    Public Shared Function GetString21() As String
        Return If(StringCache(21), Decode(21, 321, 4))
    End Function
    Public Shared Function GetString22() As String
        Return If(StringCache(22), Decode(22, 325, 8))
    End Function
    Public Shared Function GetString23() As String
        ' A two-byte slice; 333 + 2 gives 335 for GetString24.
        Return If(StringCache(23), Decode(23, 333, 2))
    End Function
    Public Shared Function GetString24() As String
        Return If(StringCache(24), Decode(24, 335, 9))
    End Function
    Public Shared Function GetString25() As String
        Return If(StringCache(25), Decode(25, 344, 5))
    End Function
    Public Shared Function GetString26() As String
        ' 349 + 10 = 359, where GetString27 begins.
        Return If(StringCache(26), Decode(26, 349, 10))
    End Function
    Public Shared Function GetString27() As String
        Return If(StringCache(27), Decode(27, 359, 14))
    End Function
    Public Shared Function GetString28() As String
        Return If(StringCache(28), Decode(28, 373, 6))
    End Function
    Public Shared Function GetString29() As String
        Return If(StringCache(29), Decode(29, 379, 9))
    End Function
    Public Shared Function GetString30() As String
        Return If(StringCache(30), Decode(30, 388, 14))
    End Function
    Public Shared Function GetString31() As String
        Return If(StringCache(31), Decode(31, 402, 4))
    End Function
    Public Shared Function GetString32() As String
        Return If(StringCache(32), Decode(32, 406, 12))
    End Function
    Public Shared Function GetString33() As String
        Return If(StringCache(33), Decode(33, 418, 6))
    End Function
    Public Shared Function GetString34() As String
        Return If(StringCache(34), Decode(34, 424, 12))
    End Function
    Public Shared Function GetString35() As String
        Return If(StringCache(35), Decode(35, 436, 6))
    End Function
    Public Shared Function GetString36() As String
        Return If(StringCache(36), Decode(36, 442, 12))
    End Function
    Public Shared Function GetString37() As String
        Return If(StringCache(37), Decode(37, 454, 6))
    End Function
    Public Shared Function GetString38() As String
        Return If(StringCache(38), Decode(38, 460, 14))
    End Function
    Public Shared Function GetString39() As String
        Return If(StringCache(39), Decode(39, 474, 8))
    End Function
    Public Shared Function GetString40() As String
        Return If(StringCache(40), Decode(40, 482, 4))
    End Function
    Public Shared Function GetString41() As String
        Return If(StringCache(41), Decode(41, 486, 12))
    End Function
    Public Shared Function GetString42() As String
        Return If(StringCache(42), Decode(42, 498, 5))
    End Function
    Public Shared Function GetString43() As String
        ' 16 bytes from 503 end at 519, GetString44's offset.
        Return If(StringCache(43), Decode(43, 503, 16))
    End Function
    Public Shared Function GetString44() As String
        Return If(StringCache(44), Decode(44, 519, 19))
    End Function
    Public Shared Function GetString45() As String
        Return If(StringCache(45), Decode(45, 538, 17))
    End Function
    Public Shared Function GetString46() As String
        Return If(StringCache(46), Decode(46, 555, 20))
    End Function
    Public Shared Function GetString47() As String
        Return If(StringCache(47), Decode(47, 575, 5))
    End Function
    Public Shared Function GetString48() As String
        Return If(StringCache(48), Decode(48, 580, 7))
    End Function
    Public Shared Function GetString49() As String
        Return If(StringCache(49), Decode(49, 587, 16))
    End Function
    Public Shared Function GetString50() As String
        Return If(StringCache(50), Decode(50, 603, 7))
    End Function
    Public Shared Function GetString51() As String
        Return If(StringCache(51), Decode(51, 610, 15))
    End Function
    Public Shared Function GetString52() As String
        Return If(StringCache(52), Decode(52, 625, 15))
    End Function
    Public Shared Function GetString53() As String
        Return If(StringCache(53), Decode(53, 640, 22))
    End Function
    Public Shared Function GetString54() As String
        Return If(StringCache(54), Decode(54, 662, 9))
    End Function
    Public Shared Function GetString55() As String
        Return If(StringCache(55), Decode(55, 671, 17))
    End Function
    Public Shared Function GetString56() As String
        ' 688 + 27 = 715, the start of GetString57.
        Return If(StringCache(56), Decode(56, 688, 27))
    End Function
    Public Shared Function GetString57() As String
        Return If(StringCache(57), Decode(57, 715, 5))
    End Function
    Public Shared Function GetString58() As String
        Return If(StringCache(58), Decode(58, 720, 19))
    End Function
    Public Shared Function GetString59() As String
        ' 31 bytes from 739 end at 770, where GetString60 begins.
        Return If(StringCache(59), Decode(59, 739, 31))
    End Function
    Public Shared Function GetString60() As String
        Return If(StringCache(60), Decode(60, 770, 4))
    End Function
    Public Shared Function GetString61() As String
        Return If(StringCache(61), Decode(61, 774, 8))
    End Function
    Public Shared Function GetString62() As String
        ' A zero-length slice reads no bytes, so its offset 782 is also where GetString63 starts.
        Return If(StringCache(62), Decode(62, 782, 0))
    End Function
    Public Shared Function GetString63() As String
        ' Shares offset 782 with GetString62 because that slice is empty; 782 + 19 gives 801 for
        ' GetString64.
        Return If(StringCache(63), Decode(63, 782, 19))
    End Function
    Public Shared Function GetString64() As String
        Return If(StringCache(64), Decode(64, 801, 16))
    End Function
    Public Shared Function GetString65() As String
        Return If(StringCache(65), Decode(65, 817, 1))
    End Function
    Public Shared Function GetString66() As String
        Return If(StringCache(66), Decode(66, 818, 2))
    End Function
    Public Shared Function GetString67() As String
        ' The longest slice, 159 bytes from 820, ends at 979, where GetString68 starts.
        Return If(StringCache(67), Decode(67, 820, 159))
    End Function
    Public Shared Function GetString68() As String
        Return If(StringCache(68), Decode(68, 979, 4))
    End Function
    Public Shared Function GetString69() As String
        Return If(StringCache(69), Decode(69, 983, 4))
    End Function
    Public Shared Function GetString70() As String
        Return If(StringCache(70), Decode(70, 987, 2))
    End Function
    Public Shared Function GetString71() As String
        Return If(StringCache(71), Decode(71, 989, 3))
    End Function
    Public Shared Function GetString72() As String
        Return If(StringCache(72), Decode(72, 992, 3))
    End Function
    Public Shared Function GetString73() As String
        Return If(StringCache(73), Decode(73, 995, 2))
    End Function
    Public Shared Function GetString74() As String
        Return If(StringCache(74), Decode(74, 997, 2))
    End Function
    Public Shared Function GetString75() As String
        ' 999 + 1 gives the offset 1000 used by GetString76; nothing else marks that boundary.
        Return If(StringCache(75), Decode(75, 999, 1))
    End Function
    Public Shared Function GetString76() As String
        Return If(StringCache(76), Decode(76, 1000, 10))
    End Function
    Public Shared Function GetString77() As String
        Return If(StringCache(77), Decode(77, 1010, 8))
    End Function
    Public Shared Function GetString78() As String
        Return If(StringCache(78), Decode(78, 1018, 29))
    End Function
    Public Shared Function GetString79() As String
        Return If(StringCache(79), Decode(79, 1047, 13))
    End Function
    Public Shared Function GetString80() As String
        ' 1060 + 63 = 1123, GetString81's offset. That slice in turn ends at 1188 = 1123 + 65.
        Return If(StringCache(80), Decode(80, 1060, 63))
    End Function
    Public Shared Function GetString81() As String
        Return If(StringCache(81), Decode(81, 1123, 65))
    End Function
    Public Shared Function GetString82() As String
        Return If(StringCache(82), Decode(82, 1188, 15))
    End Function
    Public Shared Function GetString83() As String
        Return If(StringCache(83), Decode(83, 1203, 18))
    End Function
    Public Shared Function GetString84() As String
        Return If(StringCache(84), Decode(84, 1221, 26))
    End Function
    Public Shared Function GetString85() As String
        ' 33 bytes from 1247 end at 1280, where GetString86 starts.
        Return If(StringCache(85), Decode(85, 1247, 33))
    End Function
    Public Shared Function GetString86() As String
        Return If(StringCache(86), Decode(86, 1280, 15))
    End Function
    Public Shared Function GetString87() As String
        Return If(StringCache(87), Decode(87, 1295, 18))
    End Function
    Public Shared Function GetString88() As String
        ' Supplies the iCode option in Startup.SetupLicense and covers bytes 1313 through 1343.
        Return If(StringCache(88), Decode(88, 1313, 31))
    End Function
    Public Shared Function GetString89() As String
        ' Supplies the SpecialKey option and starts at 1344 = 1313 + 31.
        Return If(StringCache(89), Decode(89, 1344, 28))
    End Function
    Public Shared Function GetString90() As String
        ' Passed to License.NewLicense as its second argument, outside the options object; 1372 +
        ' 19 = 1391.
        Return If(StringCache(90), Decode(90, 1372, 19))
    End Function
    Public Shared Function GetString91() As String
        ' First of three pieces that Startup.ShowLoadedMessage joins with the product and company
        ' names. GetString92 goes between the two names and GetString93 comes after the company
        ' name.
        Return If(StringCache(91), Decode(91, 1391, 62))
    End Function
    Public Shared Function GetString92() As String
        Return If(StringCache(92), Decode(92, 1453, 3))
    End Function
    Public Shared Function GetString93() As String
        ' The last slice ends at 1456 + 60 = 1516, so EncodedData must hold at least 1516 bytes.
        ' Otherwise GetString throws ArgumentOutOfRangeException for this call.
        Return If(StringCache(93), Decode(93, 1456, 60))
    End Function
    ''' <summary>
    ''' In Visual Basic, shared field initializers run ahead of this body, so EncodedData is already
    ''' filled when the loop starts. The constructor also completes before any GetStringN can read
    ''' the array. XOR is its own inverse, so running this same loop over plain UTF-8 bytes produces
    ''' the stored form, which is how new entries must be encoded.
    ''' </summary>
    Shared Sub New()
        For index As Integer = 0 To EncodedData.Length - 1
            ' Byte Xor Integer yields an Integer, and index passes 255 after the first 256 bytes.
            ' And 255 keeps only the low eight bits, so CByte never overflows and byte 256 gets
            ' the same key as byte 0.
            EncodedData(index) = CByte((EncodedData(index) Xor index Xor 170) And 255)
        Next
    End Sub
    ''' <summary>
    ''' Holds every slice's bytes in accessor order. They become UTF-8 text only after the shared
    ''' constructor has rewritten them in place.
    ''' </summary>
    Friend Shared EncodedData As Byte() = {128, 131, 208, 145, 152, 134, 140, 133, 218, 155, 150, 136, 138, 137, 214, 192, 201, 212, 205, 203, 221, 218, 146, 207, 215, 192, 223, 196, 196, 212, 209, 198, 164, 239, 228, 229, 221, 231, 237, 255, 231, 231, 160, 199, 239, 235, 225, 246, 186, 215, 247, 250, 255, 235, 245, 242, 252,
                                  224, 190, 248, 248, 254, 177, 229, 152, 132, 143, 155, 143, 130, 136, 140, 150, 130, 197, 196, 150, 149, 139, 130, 136, 154, 149, 159, 151, 147, 153, 216, 215, 146, 128, 129, 146, 150, 128, 148, 239, 129, 156, 139, 238, 152, 163, 191, 174, 167, 147, 169, 167, 181, 161, 161, 250, 157, 177, 181, 187,
                                  172, 157, 158, 147, 151, 134, 148, 132, 131, 188, 176, 10, 66, 70, 90, 90, 78, 64, 65, 71, 71, 0, 87, 67, 85, 87, 76, 85, 85, 24, 86, 88, 31, 118, 105, 112, 19, 116, 88, 91, 121, 91, 65, 111, 120, 40, 122, 123, 127, 124, 98, 112, 119, 115, 33, 115, 119, 36, 113, 117, 59, 89, 108, 106, 112, 95, 92, 86,
                                  51, 34, 33, 36, 33, 52, 122, 4, 7, 17, 71, 99, 101, 47, 2, 12, 23, 1, 2, 18, 71, 17, 22, 90, 26, 12, 89, 23, 17, 26, 18, 50, 25, 4, 19, 1, 24, 6, 25, 46, 101, 43, 38, 35, 111, 42, 34, 48, 99, 45, 46, 52, 34, 100, 36, 41, 40, 49, 42, 42, 62, 50, 62, 55, 125, 26, 5, 20, 119, 16, 60,
                                  199, 229, 199, 221, 203, 220, 232, 228, 239, 230, 238, 242, 239, 232, 234, 175, 233, 222, 212, 220, 221, 203, 156, 217, 219, 222, 213, 223, 197, 222, 219, 219, 249, 177, 168, 197, 231, 252, 248, 207, 237, 251, 177, 195, 243, 243, 240, 234, 244, 218, 252, 253, 223, 251, 248, 223, 231, 231, 228, 254,
                                  248, 210, 240, 252, 158, 174, 140, 128, 154, 173, 153, 153, 150, 140, 142, 174, 173, 168, 175, 162, 136, 148, 141, 137, 188, 144, 132, 204, 188, 156, 132, 148, 133, 187, 157, 155, 161, 135, 169, 171, 171, 163, 253, 140, 160, 172, 181, 181, 230, 131, 173, 168, 148, 180, 172, 188, 173, 147, 189,
                                  191, 183, 191, 225, 157, 185, 180, 181, 161, 67, 68, 70, 19, 108, 90, 88, 89, 77, 77, 115, 68, 82, 83, 77, 75, 93, 72, 104, 88, 74, 87, 126, 72, 70, 71, 95, 95, 114, 82, 88, 80, 126, 110, 76, 108, 98, 106, 120, 104, 64, 118, 116, 117, 105, 105, 71, 100, 116, 120, 125, 117, 93, 126, 114, 126, 119,
                                  127, 82, 100, 98, 99, 123, 123, 57, 14, 4, 12, 13, 27, 63, 8, 14, 6, 3, 21, 36, 18, 16, 17, 21, 21, 42, 28, 25, 22, 15, 9, 23, 1, 34, 20, 17, 30, 7, 1, 47, 57, 28, 44, 54, 59, 2, 34, 54, 38, 12, 46, 37, 38, 48, 44, 53, 53, 25, 59, 49, 41, 57, 28, 52, 39, 53, 35, 118, 32, 61, 33, 194, 139,
                                  219, 217, 207, 204, 201, 236, 196, 215, 197, 211, 134, 208, 205, 209, 210, 212, 205, 205, 158, 204, 204, 220, 209, 214, 242, 212, 208, 216, 198, 208, 170, 252, 225, 253, 230, 175, 255, 253, 227, 224, 229, 195, 227, 225, 235, 247, 255, 187, 239, 240, 234, 247, 243, 232, 230, 179, 227, 225,
                                  247, 244, 241, 215, 143, 135, 135, 158, 188, 138, 156, 129, 131, 128, 133, 162, 137, 138, 134, 138, 184, 148, 128, 181, 145, 156, 157, 137, 155, 156, 158, 178, 158, 146, 151, 158, 175, 175, 154, 172, 190, 163, 173, 174, 167, 143, 175, 162, 167, 179, 173, 170, 180, 152, 176, 188, 189, 180, 158,
                                  178, 170, 129, 181, 161, 186, 182, 183, 176, 120, 78, 88, 69, 79, 76, 73, 13, 103, 91, 73, 82, 82, 78, 74, 66, 26, 117, 87, 77, 91, 76, 109, 72, 87, 64, 68, 88, 89, 89, 71, 118, 98, 110, 107, 98, 76, 96, 116, 92, 119, 102, 115, 117, 111, 104, 106, 118, 73, 115, 119, 110, 62, 105, 121, 111,
                                  123, 117, 121, 114, 119, 99, 125, 122, 4, 75, 25, 28, 11, 28, 24, 4, 13, 13, 19, 39, 9, 21, 9, 84, 59, 31, 28, 89, 58, 22, 17, 24, 28, 0, 25, 30, 24, 87, 58, 26, 62, 46, 59, 120, 125, 14, 121, 26, 113, 118, 116, 18, 0, 127, 115, 113, 13, 30, 10, 106, 107, 107, 29, 110, 102, 98, 23, 98, 18, 101,
                                  96, 100, 237, 152, 251, 192, 212, 202, 234, 194, 208, 206, 243, 200, 220, 194, 248, 239, 238, 249, 152, 238, 209, 205, 208, 217, 238, 247, 217, 220, 248, 216, 192, 208, 249, 215, 194, 221, 204, 203, 229, 224, 204, 236, 244, 228, 245, 169, 240, 253, 238, 185, 180, 187, 202, 247, 249, 189, 244,
                                  225, 245, 244, 182, 227, 230, 252, 139, 135, 200, 128, 157, 207, 158, 136, 145, 151, 146, 136, 133, 147, 129, 129, 218, 143, 151, 217, 159, 155, 152, 221, 156, 156, 132, 148, 133, 215, 128, 154, 234, 191, 173, 167, 238, 171, 165, 160, 167, 173, 179, 168, 169, 169, 183, 229, 170, 190, 170, 249,
                                  159, 170, 168, 178, 145, 146, 148, 241, 165, 178, 167, 166, 67, 68, 70, 7, 35, 37, 122, 68, 81, 74, 84, 1, 78, 83, 80, 85, 73, 1, 23, 22, 84, 75, 94, 74, 93, 65, 92, 85, 24, 84, 91, 88, 42, 106, 102, 109, 46, 127, 121, 127, 97, 107, 97, 114, 99, 39, 101, 37, 118, 114, 123, 124, 112, 108, 121, 61,
                                  102, 124, 48, 99, 115, 122, 123, 99, 15, 75, 28, 1, 11, 79, 30, 8, 17, 23, 18, 8, 5, 19, 13, 10, 20, 8, 86, 69, 64, 35, 36, 33, 42, 79, 78, 77, 72, 87, 72, 75, 118, 117, 104, 21, 22, 19, 28, 109, 7, 45, 52, 36, 52, 103, 42, 42, 46, 62, 28, 48, 51, 17, 51, 41, 55, 32, 20, 62, 118, 46, 59, 32, 138,
                                  220, 201, 199, 218, 143, 216, 194, 130, 214, 211, 196, 134, 203, 203, 198, 219, 207, 209, 214, 208, 159, 155, 154, 146, 210, 195, 145, 210, 210, 210, 212, 255, 231, 252, 182, 202, 224, 172, 244, 237, 246, 160, 246, 231, 233, 240, 165, 238, 244, 184, 236, 237, 250, 188, 186, 192, 246, 224,
                                  253, 247, 244, 241, 181, 175, 147, 129, 154, 154, 134, 130, 138, 194, 173, 143, 149, 131, 148, 195, 197, 153, 147, 157, 154, 149, 154, 152, 221, 147, 128, 208, 149, 147, 145, 149, 128, 166, 191, 247, 141, 161, 239, 181, 162, 183, 227, 183, 160, 168, 179, 228, 177, 181, 251, 173, 170, 187, 255,
                                  251, 143, 183, 163, 188, 176, 181, 178, 244, 144, 82, 66, 91, 93, 71, 65, 75, 13, 108, 76, 84, 68, 85, 0, 4, 80, 84, 88, 80, 92, 93, 84, 89, 89, 18, 82, 67, 17, 82, 82, 82, 84, 127, 103, 124, 54, 92, 106, 124, 97, 99, 96, 101, 68, 126, 110, 119, 113, 115, 117, 127, 87, 113, 107, 78, 120, 98, 127, 113, 114,
                                  115, 82, 108, 124, 25, 31, 1, 7, 9, 41, 3, 1, 6, 6, 18, 65, 0, 8, 22, 69, 48, 47, 58, 61, 23, 18, 50, 18, 6, 22, 3, 95, 2, 15, 0, 29, 62, 63, 56, 58, 116, 96, 99, 39, 54, 33, 55, 46, 52, 43, 32, 107, 57, 52, 53, 118, 58, 54, 49, 51, 61, 39, 53, 34, 120, 63, 32, 56, 248, 238, 248, 229, 239, 236,
                                  233, 232, 250, 234, 243, 245, 239, 233, 227, 235, 245, 239, 234, 252, 238, 243, 253, 254, 247, 246, 232, 248, 229, 227, 253, 251, 205, 179, 187, 185, 190, 183, 238, 235, 181, 229, 185, 178, 179, 179, 176, 225, 175, 163, 250, 251, 174, 252, 243, 244, 229, 163, 169, 162, 166, 165, 186, 166,
                                  160, 191, 170, 196, 214, 217, 136, 213, 134, 130, 209, 215, 130, 133, 133, 213, 201, 200, 154, 155, 159, 201, 158, 206, 144, 198, 201, 195, 196, 195, 197, 196, 138, 155, 160, 168, 163, 153, 185, 133, 173, 173, 167, 141, 175, 169, 172, 200, 208, 214, 210, 244, 243, 242, 241, 240, 255, 254, 253,
                                  252, 251, 250, 249, 248, 7, 6, 5, 4, 3, 2, 1, 0, 15, 14, 13, 12, 11, 10, 9, 8, 23, 22, 21, 20, 19, 18, 17, 16, 31, 30, 29, 28, 27, 26, 25, 24, 39, 38, 37, 36, 35, 34, 33, 32, 47, 46, 45, 12, 12, 39, 120, 37, 23, 17, 53, 52, 51, 50, 49, 48, 63, 62, 61, 60, 59, 58, 57, 56, 71, 70, 69, 68, 67, 66, 65,
                                  64, 79, 78, 77, 76, 75, 74, 73, 72, 87, 86, 85, 84, 83, 82, 81, 80, 95, 94, 93, 92, 91, 90, 89, 88, 103, 102, 101, 100, 99, 98, 97, 96, 111, 110, 77, 75}
    ''' <summary>
    ''' New String(93) gives 94 slots, indices 0 to 93, one per accessor. Each slot stays Nothing
    ''' until its accessor first runs.
    ''' </summary>
    Friend Shared StringCache As String() = New String(93) {}
    ''' <summary>
    ''' The index chooses the cache slot, while offset and length choose the bytes, and nothing ties
    ''' them together. A mismatched index would cache one string under another accessor.
    ''' Encoding.UTF8 turns invalid byte sequences into replacement characters instead of throwing.
    ''' </summary>
    Private Shared Function Decode(index As Integer, offset As Integer, length As Integer) As String
        Dim value As String = Encoding.UTF8.GetString(EncodedData, offset, length)
        ' Stored before returning so the next call to the same accessor takes the cache branch. If
        ' two threads decode the same slot at once, both write the same value.
        StringCache(index) = value
        Return value
    End Function
End Class

End Namespace
