Namespace TextResources
''' <summary>
''' The program's captions, messages, keys, queries and addresses. Each member returns its own name,
''' except those whose value the code's own logic reads.
''' </summary>
Public Module StringTable
    Public Function GetString0() As String
        Return "GetString0"
    End Function

    Public Function GetString1() As String
        Return "GetString1"
    End Function

    ''' <summary>
    ''' Unlike its neighbours it returns a dotted name, control then property, which is the shape a
    ''' WinForms resource key takes, so a lookup by this key matches only while the text is spelled
    ''' exactly so.
    ''' </summary>
    Public Function GetString2() As String
        Return "GetString2"
    End Function

    Public Function GetString3() As String
        Return "GetString3"
    End Function

    Public Function GetString4() As String
        Return "GetString4"
    End Function

    Public Function GetString5() As String
        Return "GetString5"
    End Function

    Public Function GetString6() As String
        Return "GetString6"
    End Function

    Public Function GetString7() As String
        Return "GetString7"
    End Function

    Public Function GetString8() As String
        Return "GetString8"
    End Function

    Public Function GetString9() As String
        Return "GetString9"
    End Function

    Public Function GetString10() As String
        Return "GetString10"
    End Function

    Public Function GetString11() As String
        Return "GetString11"
    End Function

    Public Function GetString12() As String
        Return "GetString12"
    End Function

    Public Function GetString13() As String
        Return "GetString13"
    End Function

    Public Function GetString14() As String
        Return "GetString14"
    End Function

    Public Function GetString15() As String
        Return "GetString15"
    End Function

    ''' <summary>
    ''' Low and high, then odd and even in GetString74 and GetString75, are the remaining even-money
    ''' chance names, written in lower case like red and black.
    ''' </summary>
    Public Function GetString16() As String
        Return "PicTapis.Image"
    End Function

    Public Function GetString17() As String
        Return "GetString17"
    End Function

    Public Function GetString18() As String
        ' Four placeholders make each spin's history line. The tests expect 8 to give 08
        ' GetString76 dozen1 column2, so {0} takes the number padded to two digits, followed by
        ' its colour caption, its dozen and its column. A spin of 0 gives 00 GetString77
        ' GetString256 GetString256.
        Return "GetString18"
    End Function

    ''' <summary>
    ''' This message box appears when Martingale is chosen in the progression list. The tests expect
    ''' exactly one message for that choice and none for the other five progressions.
    ''' </summary>
    Public Function GetString19() As String
        Return "GetString19"
    End Function

    ''' <summary>
    ''' This is the message for a custom sequence with no entry at all, as with ,, where every piece
    ''' between the commas is empty.
    ''' </summary>
    Public Function GetString20() As String
        Return "GetString20"
    End Function

    Public Function GetString21() As String
        Return "GetString21"
    End Function

    Public Function GetString22() As String
        Return "GetString22"
    End Function

    Public Function GetString23() As String
        Return "GetString23"
    End Function

    Public Function GetString24() As String
        Return "GetString24"
    End Function

    Public Function GetString25() As String
        Return "GetString25"
    End Function

    ''' <summary>
    ''' GetString113 opens the D'Alembert description and GetString112 opens the reverse one. Both
    ''' are followed by the same body, built from GetString114 to GetString117.
    ''' </summary>
    Public Function GetString26() As String
        Return "GetString26"
    End Function

    Public Function GetString27() As String
        Return "GetString27"
    End Function

    ''' <summary>
    ''' This is the separator between steps in the sequence view, spaces included. The custom input
    ''' 2, 4,6.5 shows as [2] - 4 - 6.5, so the spacing of the input is dropped and the decimal is
    ''' kept.
    ''' </summary>
    Public Function GetString28() As String
        ' The Labouchere description is GetString121, the chance, GetString122, the list joined by
        ' GetString123, then GetString124 and a number. The tests expect RED, the list 1, 2, 3, 4
        ' and the number 5.
        Return "GetString28"
    End Function

    Public Function GetString29() As String
        Return "GetString29"
    End Function

    Public Function GetString30() As String
        Return "GetString30"
    End Function

    ''' <summary>
    ''' This is the property read from each result. ManagementObject stores properties with a
    ''' case-insensitive comparer, so only the letters matter, not their case.
    ''' </summary>
    Public Function GetString31() As String
        ' By the same split, the fourth word is Win32_PhysicalMedia, which yields one instance per
        ' block device that has a readable serial file, and none where /sys/block is absent.
        Return "GetString31"
    End Function

    ''' <summary>
    ''' This is a value name returned as written, one of those the code reads. It has no placeholder
    ''' to fill.
    ''' </summary>
    Public Function GetString32() As String
        Return "GetString32"
    End Function

    Public Function GetString33() As String
        Return "GetString33"
    End Function

    Public Function GetString34() As String
        Return "GetString34"
    End Function

    ''' <summary>
    ''' GetString148 to GetString152 name the form fields of a licence request. The server in
    ''' Program.Main parses the body as a URL-encoded form and reads logiciel by exactly that name
    ''' to build its message, so the keys must match on both sides.
    ''' </summary>
    Public Function GetString35() As String
        Return "GetString35"
    End Function

    Public Function GetString36() As String
        ' This is the address a licence request is sent to. The server branches on its path, and
        ' any path other than its two known ones gets a 404 with only a status in the reply.
        Return "GetString36"
    End Function

    Public Function GetString37() As String
        Return "GetString37"
    End Function

    ''' <summary>
    ''' This is the status the server in Program.Main writes on every reply, including replies to
    ''' unknown paths.
    ''' </summary>
    Public Function GetString38() As String
        Return "GetString38"
    End Function

    Public Function GetString39() As String
        Return "GetString39"
    End Function

    ''' <summary>
    ''' Valid, and expired in GetString169, are statuses the client can compare against. The server
    ''' in Program.Main always writes refused, so neither of them ever arrives from it.
    ''' </summary>
    Public Function GetString40() As String
        Return "GetString40"
    End Function

    Public Function GetString41() As String
        Return "GetString41"
    End Function

    Public Function GetString42() As String
        ' These are category names in capitals, one for each kind of chance: colour, parity,
        ' dozen, column and range.
        Return "GetString42"
    End Function

    Public Function GetString43() As String
        Return "GetString43"
    End Function

    Public Function GetString44() As String
        ' The dozen and column keys have their index, 1 to 3, appended. The number 8 falls in
        ' dozen1 (1 to 12) and in column2, since (8 - 1) Mod 3 + 1 = 2.
        Return "GetString44"
    End Function

    Public Function GetString45() As String
        Return "GetString45"
    End Function

    Public Function GetString46() As String
        Return "GetString46"
    End Function

    Public Function GetString47() As String
        Return "GetString47"
    End Function

    Public Function GetString48() As String
        Return "GetString48"
    End Function

    Public Function GetString49() As String
        Return "GetString49"
    End Function

    Public Function GetString50() As String
        Return "GetString50"
    End Function

    Public Function GetString51() As String
        Return "GetString51"
    End Function

    Public Function GetString52() As String
        Return "GetString52"
    End Function

    Public Function GetString53() As String
        Return "GetString53"
    End Function

    Public Function GetString54() As String
        Return "GetString54"
    End Function

    Public Function GetString55() As String
        Return "GetString55"
    End Function

    Public Function GetString56() As String
        Return "GetString56"
    End Function

    Public Function GetString57() As String
        Return "GetString57"
    End Function

    Public Function GetString58() As String
        Return "GetString58"
    End Function

    Public Function GetString59() As String
        Return "GetString59"
    End Function

    Public Function GetString60() As String
        Return "GetString60"
    End Function

    Public Function GetString61() As String
        Return "GetString61"
    End Function

    ''' <summary>
    ''' This text fills both the dozen place and the column place of zero's history line, as the
    ''' tests expect for 00.
    ''' </summary>
    Public Function GetString62() As String
        ' GetString257 stands in the RED alert and GetString258 in the BLACK one. In each case it
        ' follows the opening text and is followed by GetString262 and the chance name.
        Return "GetString62"
    End Function

    Public Function GetString63() As String
        ' In the default mode, alerts open with GetString261 and put GetString263 before the run
        ' count. With alternance chosen, GetString264 and GetString265 take those places. The run
        ' 1, 3, 5 at threshold 3 gives one alert, for RED or, in alternance, for BLACK.
        Return "red"
    End Function

    Public Function GetString64() As String
        Return "GetString64"
    End Function

    Public Function GetString65() As String
        Return "GetString65"
    End Function

    Public Function GetString66() As String
        Return "GetString66"
    End Function

    Public Function GetString67() As String
        Return "GetString67"
    End Function

    Public Function GetString68() As String
        Return "GetString68"
    End Function

    ''' <summary>
    ''' This is a file-dialog filter: the caption, then *.* after the bar, so the dialog lists every
    ''' file.
    ''' </summary>
    Public Function GetString69() As String
        ' {0} is the number of spins read from a file. The content 7, newline, 12, x; 0 gives 3:
        ' newline, comma and semicolon all split entries, and x is skipped.
        Return "GetString69"
    End Function

    Public Function GetString70() As String
        Return "GetString70"
    End Function

    Public Function GetString71() As String
        Return "black"
    End Function

    Public Function GetString72() As String
        Return "low"
    End Function

    Public Function GetString73() As String
        Return "high"
    End Function

    Public Function GetString74() As String
        Return "odd"
    End Function

    Public Function GetString75() As String
        Return "even"
    End Function

    Public Function GetString76() As String
        Return "GetString76"
    End Function

    Public Function GetString77() As String
        Return "GetString77"
    End Function

    Public Function GetString78() As String
        Return "GetString78"
    End Function

    Public Function GetString79() As String
        Return "dozen"
    End Function

    Public Function GetString80() As String
        Return "column"
    End Function

    Public Function GetString81() As String
        Return "{0} {1} {2} {3}"
    End Function

    Public Function GetString82() As String
        Return "GetString82"
    End Function

    Public Function GetString83() As String
        Return "Martingale"
    End Function

    Public Function GetString84() As String
        Return "GetString84"
    End Function

    Public Function GetString85() As String
        Return "GetString85"
    End Function

    Public Function GetString86() As String
        Return "GetString86 {0}"
    End Function

    Public Function GetString87() As String
        Return "GetString87"
    End Function

    Public Function GetString88() As String
        Return "GetString88"
    End Function

    Public Function GetString89() As String
        Return "GetString89"
    End Function

    Public Function GetString90() As String
        Return "GetString90"
    End Function

    Public Function GetString91() As String
        Return "GetString91"
    End Function

    Public Function GetString92() As String
        Return "GetString92"
    End Function

    Public Function GetString93() As String
        Return "GetString93"
    End Function

    Public Function GetString94() As String
        Return "GetString94"
    End Function

    Public Function GetString95() As String
        Return "GetString95"
    End Function

    Public Function GetString96() As String
        Return "GetString96"
    End Function

    Public Function GetString97() As String
        Return "GetString97"
    End Function

    Public Function GetString98() As String
        Return "GetString98"
    End Function

    Public Function GetString99() As String
        Return "GetString99"
    End Function

    Public Function GetString100() As String
        Return "GetString100"
    End Function

    Public Function GetString101() As String
        Return "GetString101"
    End Function

    Public Function GetString102() As String
        Return "GetString102"
    End Function

    Public Function GetString103() As String
        Return "GetString103"
    End Function

    Public Function GetString104() As String
        Return "GetString104"
    End Function

    Public Function GetString105() As String
        Return ""
    End Function

    Public Function GetString106() As String
        Return "GetString106"
    End Function

    Public Function GetString107() As String
        Return "GetString107"
    End Function

    Public Function GetString108() As String
        Return "GetString108"
    End Function

    Public Function GetString109() As String
        Return "GetString109"
    End Function

    Public Function GetString110() As String
        Return "GetString110"
    End Function

    Public Function GetString111() As String
        Return "GetString111"
    End Function

    Public Function GetString112() As String
        Return "GetString112"
    End Function

    Public Function GetString113() As String
        Return "GetString113"
    End Function

    Public Function GetString114() As String
        Return "GetString114"
    End Function

    Public Function GetString115() As String
        Return "GetString115"
    End Function

    Public Function GetString116() As String
        Return "GetString116"
    End Function

    Public Function GetString117() As String
        Return "GetString117"
    End Function

    Public Function GetString118() As String
        Return "["
    End Function

    Public Function GetString119() As String
        Return "]"
    End Function

    Public Function GetString120() As String
        Return " - "
    End Function

    Public Function GetString121() As String
        Return "GetString121"
    End Function

    Public Function GetString122() As String
        Return "GetString122"
    End Function

    Public Function GetString123() As String
        Return ", "
    End Function

    Public Function GetString124() As String
        Return "GetString124"
    End Function

    Public Function GetString125() As String
        Return "GetString125"
    End Function

    Public Function GetString126() As String
        Return "GetString126"
    End Function

    Public Function GetString127() As String
        Return "GetString127"
    End Function

    Public Function GetString128() As String
        Return "GetString128"
    End Function

    Public Function GetString129() As String
        Return "GetString129"
    End Function

    Public Function GetString130() As String
        Return "GetString130"
    End Function

    Public Function GetString131() As String
        Return "SELECT UUID FROM Win32_ComputerSystemProduct"
    End Function

    Public Function GetString132() As String
        Return "UUID"
    End Function

    Public Function GetString133() As String
        Return "SELECT SerialNumber FROM Win32_PhysicalMedia"
    End Function

    Public Function GetString134() As String
        Return "SerialNumber"
    End Function

    Public Function GetString135() As String
        Return "GetString135"
    End Function

    Public Function GetString136() As String
        Return "MachineGuid"
    End Function

    Public Function GetString137() As String
        Return "GetString137"
    End Function

    Public Function GetString138() As String
        Return "GetString138"
    End Function

    Public Function GetString139() As String
        Return "GetString139"
    End Function

    Public Function GetString140() As String
        Return "GetString140"
    End Function

    Public Function GetString141() As String
        Return "GetString141"
    End Function

    Public Function GetString142() As String
        Return "GetString142"
    End Function

    Public Function GetString143() As String
        Return "-"
    End Function

    Public Function GetString144() As String
        Return "GetString144"
    End Function

    Public Function GetString145() As String
        Return "GetString145"
    End Function

    Public Function GetString146() As String
        Return "GetString146"
    End Function

    Public Function GetString147() As String
        Return "GetString147"
    End Function

    Public Function GetString148() As String
        Return "nom"
    End Function

    Public Function GetString149() As String
        Return "prenom"
    End Function

    Public Function GetString150() As String
        Return "email"
    End Function

    Public Function GetString151() As String
        Return "hardware_id"
    End Function

    Public Function GetString152() As String
        Return "logiciel"
    End Function

    Public Function GetString153() As String
        Return "http://localhost:8765/demande"
    End Function

    Public Function GetString154() As String
        Return "POST"
    End Function

    Public Function GetString155() As String
        Return "status"
    End Function

    Public Function GetString156() As String
        Return "message"
    End Function

    Public Function GetString157() As String
        Return "success"
    End Function

    Public Function GetString158() As String
        Return "GetString158"
    End Function

    Public Function GetString159() As String
        Return "GetString159"
    End Function

    Public Function GetString160() As String
        Return "refused"
    End Function

    Public Function GetString161() As String
        Return "GetString161"
    End Function

    Public Function GetString162() As String
        Return "GetString162"
    End Function

    Public Function GetString163() As String
        Return "GetString163"
    End Function

    Public Function GetString164() As String
        Return "GetString164"
    End Function

    Public Function GetString165() As String
        Return "GetString165"
    End Function

    Public Function GetString166() As String
        Return "licence"
    End Function

    Public Function GetString167() As String
        Return "http://localhost:8765/verification"
    End Function

    Public Function GetString168() As String
        Return "valid"
    End Function

    Public Function GetString169() As String
        Return "expired"
    End Function

    Public Function GetString170() As String
        Return "GetString170"
    End Function

    Public Function GetString171() As String
        Return "GetString171"
    End Function

    Public Function GetString172() As String
        Return "GetString172"
    End Function

    Public Function GetString173() As String
        Return "GetString173"
    End Function

    Public Function GetString174() As String
        Return "GetString174"
    End Function

    Public Function GetString175() As String
        Return "n_"
    End Function

    Public Function GetString176() As String
        Return "number_"
    End Function

    Public Function GetString177() As String
        Return "COLOR"
    End Function

    Public Function GetString178() As String
        Return "PARITY"
    End Function

    Public Function GetString179() As String
        Return "DOZEN"
    End Function

    Public Function GetString180() As String
        Return "COLUMN"
    End Function

    Public Function GetString181() As String
        Return "RANGE"
    End Function

    Public Function GetString182() As String
        Return "GetString182"
    End Function

    Public Function GetString183() As String
        Return "GetString183"
    End Function

    Public Function GetString184() As String
        Return "GetString184"
    End Function

    Public Function GetString185() As String
        Return "dozen1"
    End Function

    Public Function GetString186() As String
        Return "dozen2"
    End Function

    Public Function GetString187() As String
        Return "dozen3"
    End Function

    Public Function GetString188() As String
        Return "column1"
    End Function

    Public Function GetString189() As String
        Return "column2"
    End Function

    Public Function GetString190() As String
        Return "column3"
    End Function

    Public Function GetString191() As String
        Return "GetString191"
    End Function

    Public Function GetString192() As String
        Return "GetString192"
    End Function

    Public Function GetString193() As String
        Return "GetString193"
    End Function

    Public Function GetString194() As String
        Return "GetString194"
    End Function

    Public Function GetString195() As String
        Return "GetString195"
    End Function

    Public Function GetString196() As String
        Return "GetString196"
    End Function

    Public Function GetString197() As String
        Return "GetString197"
    End Function

    Public Function GetString198() As String
        Return "GetString198"
    End Function

    Public Function GetString199() As String
        Return "GetString199"
    End Function

    Public Function GetString200() As String
        Return "GetString200"
    End Function

    Public Function GetString201() As String
        Return "GetString201"
    End Function

    Public Function GetString202() As String
        Return "GetString202"
    End Function

    Public Function GetString203() As String
        Return "GetString203"
    End Function

    Public Function GetString204() As String
        Return "GetString204"
    End Function

    Public Function GetString205() As String
        Return "GetString205"
    End Function

    Public Function GetString206() As String
        Return "GetString206"
    End Function

    Public Function GetString207() As String
        Return "GetString207"
    End Function

    Public Function GetString208() As String
        Return "GetString208"
    End Function

    Public Function GetString209() As String
        Return "GetString209"
    End Function

    Public Function GetString210() As String
        Return "GetString210"
    End Function

    Public Function GetString211() As String
        Return "GetString211"
    End Function

    Public Function GetString212() As String
        Return "GetString212"
    End Function

    Public Function GetString213() As String
        Return "GetString213"
    End Function

    Public Function GetString214() As String
        Return "GetString214"
    End Function

    Public Function GetString215() As String
        Return "GetString215"
    End Function

    Public Function GetString216() As String
        Return "GetString216"
    End Function

    Public Function GetString217() As String
        Return "GetString217"
    End Function

    Public Function GetString218() As String
        Return "GetString218"
    End Function

    Public Function GetString219() As String
        Return "GetString219"
    End Function

    Public Function GetString220() As String
        Return "GetString220"
    End Function

    Public Function GetString221() As String
        Return "GetString221"
    End Function

    Public Function GetString222() As String
        Return "GetString222"
    End Function

    Public Function GetString223() As String
        Return "GetString223"
    End Function

    Public Function GetString224() As String
        Return "GetString224"
    End Function

    Public Function GetString225() As String
        Return "GetString225"
    End Function

    Public Function GetString226() As String
        Return "GetString226"
    End Function

    Public Function GetString227() As String
        Return "GetString227"
    End Function

    Public Function GetString228() As String
        Return "GetString228"
    End Function

    Public Function GetString229() As String
        Return "GetString229"
    End Function

    Public Function GetString230() As String
        Return "GetString230"
    End Function

    Public Function GetString231() As String
        Return "GetString231"
    End Function

    Public Function GetString232() As String
        Return "GetString232"
    End Function

    Public Function GetString233() As String
        Return "GetString233"
    End Function

    Public Function GetString234() As String
        Return "GetString234"
    End Function

    Public Function GetString235() As String
        Return "GetString235"
    End Function

    Public Function GetString236() As String
        Return "GetString236"
    End Function

    Public Function GetString237() As String
        Return "GetString237"
    End Function

    Public Function GetString238() As String
        Return "GetString238"
    End Function

    Public Function GetString239() As String
        Return "GetString239"
    End Function

    Public Function GetString240() As String
        Return "GetString240"
    End Function

    Public Function GetString241() As String
        Return "GetString241"
    End Function

    Public Function GetString242() As String
        Return "GetString242"
    End Function

    Public Function GetString243() As String
        Return "GetString243"
    End Function

    Public Function GetString244() As String
        Return "GetString244"
    End Function

    Public Function GetString245() As String
        Return "GetString245"
    End Function

    Public Function GetString246() As String
        Return "GetString246"
    End Function

    Public Function GetString247() As String
        Return "GetString247"
    End Function

    Public Function GetString248() As String
        Return "GetString248"
    End Function

    Public Function GetString249() As String
        Return "GetString249"
    End Function

    Public Function GetString250() As String
        Return "GetString250"
    End Function

    Public Function GetString251() As String
        Return "GetString251"
    End Function

    Public Function GetString252() As String
        Return "GetString252"
    End Function

    Public Function GetString253() As String
        Return "GetString253"
    End Function

    Public Function GetString254() As String
        Return "GetString254"
    End Function

    Public Function GetString255() As String
        Return "GetString255"
    End Function

    Public Function GetString256() As String
        Return "GetString256"
    End Function

    Public Function GetString257() As String
        Return "GetString257"
    End Function

    Public Function GetString258() As String
        Return "GetString258"
    End Function

    Public Function GetString259() As String
        Return "GetString259"
    End Function

    Public Function GetString260() As String
        Return "GetString260"
    End Function

    Public Function GetString261() As String
        Return "GetString261"
    End Function

    Public Function GetString262() As String
        Return "GetString262"
    End Function

    Public Function GetString263() As String
        Return "GetString263"
    End Function

    Public Function GetString264() As String
        Return "GetString264"
    End Function

    Public Function GetString265() As String
        Return "GetString265"
    End Function

    Public Function GetString283() As String
        Return "GetString283"
    End Function

    Public Function GetString284() As String
        Return "GetString284|*.*"
    End Function

    Public Function GetString285() As String
        Return "GetString285 {0}"
    End Function

    Public Function GetString286() As String
        Return "GetString286"
    End Function

    Public Function GetString287() As String
        Return "GetString287"
    End Function
End Module
End Namespace
