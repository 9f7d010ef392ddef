Namespace TelveNix
''' <summary>
''' Holds the fixed country table for phone-number entry and keeps no state between calls.
''' </summary>
Public Module CountryDialCodes
    ''' <summary>
    ''' Builds and returns a new list on every call, so callers may add, remove or reorder items
    ''' without affecting later calls. Entries are added in regional groups, but the list is sorted
    ''' by Code3 before it is returned. A new entry can therefore go in any group and still come out
    ''' in order. List.Sort is not stable, so if two entries ever shared a Code3, their relative
    ''' order would be unpredictable.
    ''' </summary>
    Public Function GetAll() As List(Of CountryDialCodeDto)
        ' The list starts empty at its default capacity and grows as entries are added. Each entry
        ' is a new CountryDialCodeDto built in this call, so no entry object is shared between the
        ' lists returned by separate calls. Changing a DialCode or Name on one result therefore
        ' leaves later results untouched.
        Dim lista As New List(Of CountryDialCodeDto)()

        ' "+1" is shared by CAN, USA and DOM, and "+7" by KAZ and RUS, so DialCode does not
        ' identify a country. Look entries up by Code3, which is unique in this list.
        lista.Add(New CountryDialCodeDto With {.Code3 = "CAN", .Name = "Canada", .DialCode = "+1"})
        ' Worked example of the shared code: after the sort, the three "+1" entries come out in
        ' the order CAN, DOM, USA. A caller that scans the returned list for the first DialCode
        ' equal to "+1" therefore picks CAN, not the entry for the United States.
        lista.Add(New CountryDialCodeDto With {.Code3 = "USA", .Name = "United States", .DialCode = "+1"})
        ' This value has a space after the country prefix, unlike every other entry. Code that
        ' expects "+" followed only by digits, or that joins the value directly to a local number,
        ' must handle this entry separately or strip the space first.
        lista.Add(New CountryDialCodeDto With {.Code3 = "MEX", .Name = "Mexico", .DialCode = "+52 1"}) 'Para celulares, si es fijo: +52

        ' Most entries from here to HTI carry three-digit codes beginning with "+50", but no entry
        ' has plain "+50". A caller that matches the start of a typed number against this group
        ' cannot confuse "+501" with a shorter code.
        lista.Add(New CountryDialCodeDto With {.Code3 = "BLZ", .Name = "Belize", .DialCode = "+501"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GTM", .Name = "Guatemala", .DialCode = "+502"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SLV", .Name = "El Salvador", .DialCode = "+503"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "HND", .Name = "Honduras", .DialCode = "+504"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NIC", .Name = "Nicaragua", .DialCode = "+505"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CRI", .Name = "Costa Rica", .DialCode = "+506"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PAN", .Name = "Panama", .DialCode = "+507"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CUB", .Name = "Cuba", .DialCode = "+53"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "HTI", .Name = "Haiti", .DialCode = "+509"})
        ' DOM is written in the Caribbean group but shares "+1" with CAN and USA. A picker that
        ' shows only DialCode would display three identical "+1" items; showing Name or Code3
        ' beside the code tells them apart.
        lista.Add(New CountryDialCodeDto With {.Code3 = "DOM", .Name = "Dominican Republic", .DialCode = "+1"})

        ' South American codes mix two-digit values ("+51", "+54" to "+58") with three-digit
        ' values ("+591" to "+598"). There is no "+59" entry, so each three-digit code here still
        ' has a single match when values are compared by string prefix.
        lista.Add(New CountryDialCodeDto With {.Code3 = "ARG", .Name = "Argentina", .DialCode = "+54"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BOL", .Name = "Bolivia", .DialCode = "+591"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BRA", .Name = "Brazil", .DialCode = "+55"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CHL", .Name = "Chile", .DialCode = "+56"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "COL", .Name = "Colombia", .DialCode = "+57"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ECU", .Name = "Ecuador", .DialCode = "+593"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PRY", .Name = "Paraguay", .DialCode = "+595"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PER", .Name = "Peru", .DialCode = "+51"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SUR", .Name = "Suriname", .DialCode = "+597"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "URY", .Name = "Uruguay", .DialCode = "+598"})
        ' Unlike MEX, the stored value here is the bare "+58", with no space or trailing digits.
        ' The note at the end of the line is only a source comment, so callers receive this one
        ' form and nothing else.
        lista.Add(New CountryDialCodeDto With {.Code3 = "VEN", .Name = "Venezuela", .DialCode = "+58"}) 'Para celulares, si es fijo: +58 2x

        ' Entries in this group are not added in Code3 order; for example, DNK follows PRT. The
        ' sort at the end still places DNK between DJI and DOM, so the insertion order inside a
        ' group has no effect on the result.
        lista.Add(New CountryDialCodeDto With {.Code3 = "AUT", .Name = "Austria", .DialCode = "+43"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BEL", .Name = "Belgium", .DialCode = "+32"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CHE", .Name = "Switzerland", .DialCode = "+41"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "DEU", .Name = "Germany", .DialCode = "+49"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ESP", .Name = "Spain", .DialCode = "+34"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "FRA", .Name = "France", .DialCode = "+33"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GBR", .Name = "United Kingdom", .DialCode = "+44"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "IRL", .Name = "Ireland", .DialCode = "+353"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ITA", .Name = "Italy", .DialCode = "+39"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LUX", .Name = "Luxembourg", .DialCode = "+352"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NLD", .Name = "Netherlands", .DialCode = "+31"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PRT", .Name = "Portugal", .DialCode = "+351"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "DNK", .Name = "Denmark", .DialCode = "+45"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "FIN", .Name = "Finland", .DialCode = "+358"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ISL", .Name = "Iceland", .DialCode = "+354"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NOR", .Name = "Norway", .DialCode = "+47"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SWE", .Name = "Sweden", .DialCode = "+46"})

        ' This group mixes two-digit codes ("+36", "+40", "+48", "+7") with three-digit codes
        ' ranging from "+355" to "+995". None of the two-digit values equals the first three
        ' characters of a three-digit one, so a prefix match here lands on one code. The only
        ' exception is "+7", which two entries share.
        lista.Add(New CountryDialCodeDto With {.Code3 = "ALB", .Name = "Albania", .DialCode = "+355"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ARM", .Name = "Armenia", .DialCode = "+374"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "AZE", .Name = "Azerbaijan", .DialCode = "+994"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BGR", .Name = "Bulgaria", .DialCode = "+359"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BIH", .Name = "Bosnia and Herzegovina", .DialCode = "+387"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BLR", .Name = "Belarus", .DialCode = "+375"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CZE", .Name = "Czech Republic", .DialCode = "+420"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "EST", .Name = "Estonia", .DialCode = "+372"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GEO", .Name = "Georgia", .DialCode = "+995"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "HRV", .Name = "Croatia", .DialCode = "+385"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "HUN", .Name = "Hungary", .DialCode = "+36"})
        ' KAZ and RUS both use "+7", so matching a typed prefix back to a country returns more
        ' than one entry here.
        lista.Add(New CountryDialCodeDto With {.Code3 = "KAZ", .Name = "Kazakhstan", .DialCode = "+7"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LTU", .Name = "Lithuania", .DialCode = "+370"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LVA", .Name = "Latvia", .DialCode = "+371"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MDA", .Name = "Moldova", .DialCode = "+373"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MKD", .Name = "North Macedonia", .DialCode = "+389"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MNE", .Name = "Montenegro", .DialCode = "+382"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "POL", .Name = "Poland", .DialCode = "+48"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ROU", .Name = "Romania", .DialCode = "+40"})
        ' Worked example for "+7": after the sort, KAZ comes right after JPN and RUS right after
        ' ROU. The two entries sharing this code end up far apart, so a caller grouping by
        ' DialCode must collect matches from the whole list rather than from neighbouring items.
        lista.Add(New CountryDialCodeDto With {.Code3 = "RUS", .Name = "Russia", .DialCode = "+7"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SRB", .Name = "Serbia", .DialCode = "+381"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SVK", .Name = "Slovakia", .DialCode = "+421"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SVN", .Name = "Slovenia", .DialCode = "+386"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "UKR", .Name = "Ukraine", .DialCode = "+380"})

        ' CYP is written in this group, but after sorting it falls between CUB and CZE. The group
        ' a line sits in only helps someone reading the source and has no trace in the returned
        ' order.
        lista.Add(New CountryDialCodeDto With {.Code3 = "ARE", .Name = "United Arab Emirates", .DialCode = "+971"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BHR", .Name = "Bahrain", .DialCode = "+973"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CYP", .Name = "Cyprus", .DialCode = "+357"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "IRN", .Name = "Iran", .DialCode = "+98"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "IRQ", .Name = "Iraq", .DialCode = "+964"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ISR", .Name = "Israel", .DialCode = "+972"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "JOR", .Name = "Jordan", .DialCode = "+962"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "KWT", .Name = "Kuwait", .DialCode = "+965"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LBN", .Name = "Lebanon", .DialCode = "+961"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "OMN", .Name = "Oman", .DialCode = "+968"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PSE", .Name = "Palestine", .DialCode = "+970"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "QAT", .Name = "Qatar", .DialCode = "+974"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SAU", .Name = "Saudi Arabia", .DialCode = "+966"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SYR", .Name = "Syria", .DialCode = "+963"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TUR", .Name = "Turkey", .DialCode = "+90"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "YEM", .Name = "Yemen", .DialCode = "+967"})

        ' After the sort, AFG becomes the first item of the returned list, because no other Code3
        ' here sorts before it. A caller that takes index 0 as a default selection gets this
        ' entry, not CAN, which is the first one added.
        lista.Add(New CountryDialCodeDto With {.Code3 = "AFG", .Name = "Afghanistan", .DialCode = "+93"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BGD", .Name = "Bangladesh", .DialCode = "+880"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BTN", .Name = "Bhutan", .DialCode = "+975"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "IND", .Name = "India", .DialCode = "+91"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LKA", .Name = "Sri Lanka", .DialCode = "+94"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MDV", .Name = "Maldives", .DialCode = "+960"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NPL", .Name = "Nepal", .DialCode = "+977"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PAK", .Name = "Pakistan", .DialCode = "+92"})

        lista.Add(New CountryDialCodeDto With {.Code3 = "BRN", .Name = "Brunei", .DialCode = "+673"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CHN", .Name = "China", .DialCode = "+86"})
        ' HKG and MAC have their own codes, "+852" and "+853", separate from CHN's "+86". A match
        ' on "+86" therefore does not return them, and "+86" is not a leading part of either
        ' value.
        lista.Add(New CountryDialCodeDto With {.Code3 = "HKG", .Name = "Hong Kong", .DialCode = "+852"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "IDN", .Name = "Indonesia", .DialCode = "+62"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "JPN", .Name = "Japan", .DialCode = "+81"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "KHM", .Name = "Cambodia", .DialCode = "+855"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "KOR", .Name = "South Korea", .DialCode = "+82"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LAO", .Name = "Laos", .DialCode = "+856"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MAC", .Name = "Macau", .DialCode = "+853"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MMR", .Name = "Myanmar", .DialCode = "+95"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MYS", .Name = "Malaysia", .DialCode = "+60"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PHL", .Name = "Philippines", .DialCode = "+63"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PRK", .Name = "North Korea", .DialCode = "+850"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SGP", .Name = "Singapore", .DialCode = "+65"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "THA", .Name = "Thailand", .DialCode = "+66"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TWN", .Name = "Taiwan", .DialCode = "+886"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "VNM", .Name = "Vietnam", .DialCode = "+84"})
        ' KGZ is written among the East Asian entries, but the sort moves it between KEN and KHM.
        ' Entries appended at the end of a group need no manual placement.
        lista.Add(New CountryDialCodeDto With {.Code3 = "KGZ", .Name = "Kyrgyzstan", .DialCode = "+996"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MNG", .Name = "Mongolia", .DialCode = "+976"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TJK", .Name = "Tajikistan", .DialCode = "+992"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TKM", .Name = "Turkmenistan", .DialCode = "+993"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "UZB", .Name = "Uzbekistan", .DialCode = "+998"})

        ' Across the whole table, the only DialCode values equal to each other are "+1" (three
        ' entries) and "+7" (two entries). No value is a leading part of a different value. A
        ' number starting with "+254" therefore matches only KEN's code, because neither "+25" nor
        ' "+2" appears as an entry.
        lista.Add(New CountryDialCodeDto With {.Code3 = "AGO", .Name = "Angola", .DialCode = "+244"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BFA", .Name = "Burkina Faso", .DialCode = "+226"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BDI", .Name = "Burundi", .DialCode = "+257"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BEN", .Name = "Benin", .DialCode = "+229"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "BWA", .Name = "Botswana", .DialCode = "+267"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CAF", .Name = "Central African Republic", .DialCode = "+236"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CIV", .Name = "Ivory Coast", .DialCode = "+225"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CMR", .Name = "Cameroon", .DialCode = "+237"})
        ' COD and COG differ only in their last letter, and their Names differ only in the leading
        ' words, so Code3 is the dependable key. After sorting, COD comes before COG, which is
        ' followed by COL.
        lista.Add(New CountryDialCodeDto With {.Code3 = "COD", .Name = "Democratic Republic of the Congo", .DialCode = "+243"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "COG", .Name = "Republic of the Congo", .DialCode = "+242"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "CPV", .Name = "Cape Verde", .DialCode = "+238"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "DJI", .Name = "Djibouti", .DialCode = "+253"})
        ' DZA belongs to Algeria, so sorting by Code3 does not sort by Name. After the sort,
        ' "Algeria" follows "Dominican Republic". A picker that shows Name will not look
        ' alphabetical unless it sorts the list again itself.
        lista.Add(New CountryDialCodeDto With {.Code3 = "DZA", .Name = "Algeria", .DialCode = "+213"})
        ' EGY's "+20" is a two-digit code. DialCode lengths across the table run from 2 characters
        ' ("+1", "+7") to 5 ("+52 1"), so any fixed-width display or parsing must allow that whole
        ' range.
        lista.Add(New CountryDialCodeDto With {.Code3 = "EGY", .Name = "Egypt", .DialCode = "+20"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ERI", .Name = "Eritrea", .DialCode = "+291"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ETH", .Name = "Ethiopia", .DialCode = "+251"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GAB", .Name = "Gabon", .DialCode = "+241"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GHA", .Name = "Ghana", .DialCode = "+233"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GIN", .Name = "Guinea", .DialCode = "+224"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GMB", .Name = "Gambia", .DialCode = "+220"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GNB", .Name = "Guinea-Bissau", .DialCode = "+245"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "GNQ", .Name = "Equatorial Guinea", .DialCode = "+240"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "KEN", .Name = "Kenya", .DialCode = "+254"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LBR", .Name = "Liberia", .DialCode = "+231"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LBY", .Name = "Libya", .DialCode = "+218"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "LSO", .Name = "Lesotho", .DialCode = "+266"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MAR", .Name = "Morocco", .DialCode = "+212"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MDG", .Name = "Madagascar", .DialCode = "+261"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MLI", .Name = "Mali", .DialCode = "+223"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MOZ", .Name = "Mozambique", .DialCode = "+258"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MRT", .Name = "Mauritania", .DialCode = "+222"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MUS", .Name = "Mauritius", .DialCode = "+230"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MWI", .Name = "Malawi", .DialCode = "+265"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NAM", .Name = "Namibia", .DialCode = "+264"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NER", .Name = "Niger", .DialCode = "+227"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NGA", .Name = "Nigeria", .DialCode = "+234"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "RWA", .Name = "Rwanda", .DialCode = "+250"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SDN", .Name = "Sudan", .DialCode = "+249"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SEN", .Name = "Senegal", .DialCode = "+221"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SLE", .Name = "Sierra Leone", .DialCode = "+232"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SOM", .Name = "Somalia", .DialCode = "+252"})
        ' This Name contains parentheses, but only Code3 drives the order, so such text has no
        ' effect on placement. After the sort, SWZ lands between SWE and SYR.
        lista.Add(New CountryDialCodeDto With {.Code3 = "SWZ", .Name = "Eswatini (Swaziland)", .DialCode = "+268"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TCD", .Name = "Chad", .DialCode = "+235"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TGO", .Name = "Togo", .DialCode = "+228"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TUN", .Name = "Tunisia", .DialCode = "+216"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TZA", .Name = "Tanzania", .DialCode = "+255"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "UGA", .Name = "Uganda", .DialCode = "+256"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ZAF", .Name = "South Africa", .DialCode = "+27"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "ZMB", .Name = "Zambia", .DialCode = "+260"})
        ' ZWE is the last item of the sorted result, because no Code3 here sorts after it. With
        ' AFG at index 0, these two entries mark the ends of the returned list.
        lista.Add(New CountryDialCodeDto With {.Code3 = "ZWE", .Name = "Zimbabwe", .DialCode = "+263"})

        lista.Add(New CountryDialCodeDto With {.Code3 = "AUS", .Name = "Australia", .DialCode = "+61"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "FJI", .Name = "Fiji", .DialCode = "+679"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "FSM", .Name = "Micronesia", .DialCode = "+691"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "KIR", .Name = "Kiribati", .DialCode = "+686"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "MHL", .Name = "Marshall Islands", .DialCode = "+692"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NRU", .Name = "Nauru", .DialCode = "+674"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "NZL", .Name = "New Zealand", .DialCode = "+64"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "PNG", .Name = "Papua New Guinea", .DialCode = "+675"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "SLB", .Name = "Solomon Islands", .DialCode = "+677"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TON", .Name = "Tonga", .DialCode = "+676"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "TUV", .Name = "Tuvalu", .DialCode = "+688"})
        lista.Add(New CountryDialCodeDto With {.Code3 = "VUT", .Name = "Vanuatu", .DialCode = "+678"})
        ' WSM is the last entry added, yet after the sort it sits between VUT and YEM. Appending a
        ' new line here is enough, because the Sort call below runs after every Add.
        lista.Add(New CountryDialCodeDto With {.Code3 = "WSM", .Name = "Samoa", .DialCode = "+685"})

        ' Orden alfabético por Code3
        lista.Sort(AddressOf CompareByCode3)

        ' The list is sorted exactly once, just above. An Add placed between the Sort call and
        ' this Return would leave that entry out of order. Every call repeats the whole build and
        ' sort, so code that needs the table often can keep one returned list instead of calling
        ' again.
        Return lista
    End Function

    ''' <summary>
    ''' Comparison delegate passed to List.Sort. Entries that are Nothing sort before all others,
    ''' and two Nothing entries compare equal. This keeps the ordering consistent however the sort
    ''' pairs elements up.
    ''' </summary>
    Private Function CompareByCode3(x As CountryDialCodeDto, y As CountryDialCodeDto) As Integer
        ' This check runs first so the two single-Nothing checks below never see two Nothing
        ' values. Returning 0 keeps the comparison of an item with itself at zero, which Sort
        ' relies on.
        If x Is Nothing AndAlso y Is Nothing Then Return 0
        ' This check and the next mirror each other, so swapping x and y flips the sign of the
        ' result, as a consistent comparer must.
        If x Is Nothing Then Return -1
        ' Returning 1 when only y is Nothing places a real entry after a Nothing one. For example,
        ' comparing the CAN entry with Nothing gives 1, so in a two-item list of CAN and Nothing,
        ' Nothing ends up at index 0 and CAN at index 1.
        If y Is Nothing Then Return 1
        ' OrdinalIgnoreCase compares character codes after case folding, so the order does not
        ' depend on the machine culture, and "usa" ties with "USA". A Code3 of Nothing compares
        ' lower than any string, so such an entry would sort first. Since every code here is three
        ' upper-case ASCII letters, the result is plain alphabetical order.
        Return String.Compare(x.Code3, y.Code3, StringComparison.OrdinalIgnoreCase)
    End Function
End Module
End Namespace
