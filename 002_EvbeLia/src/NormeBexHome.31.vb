' Copies Internet Explorer choices from the lv_InternetExplorer list view into the registry, under
' HKEY_LOCAL_MACHINE keys rooted at NormeBex, NormeBex2, NormeBex01 and NormeBex02. Each option is
' found by its label text. Column 1 of that row holds the chosen value, and the Tag on that same
' subitem holds the value it had when loaded; comparing the two decides whether anything is
' written. Every write goes through the form member registrykey1, which is pointed at one key,
' written and closed before the next key is opened, so at most one key is open at a time. A label
' missing from the list is skipped without error, so the list must be filled before the method
' runs.
Imports Microsoft.Win32
Imports IWshRuntimeLibrary
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports System.Security
Imports System.Security.Permissions

Partial Public Class NormeBexHome
    Inherits Form

    ''' <summary>
    ''' Writes the Internet Explorer options listed in lv_InternetExplorer into registry paths under
    ''' HKEY_LOCAL_MACHINE that begin with the roots NormeBex, NormeBex2, NormeBex01 or NormeBex02.
    ''' Each option writes only to the roots named in its own block, and most blocks write to
    ''' NormeBex01 alone. Apart from the default search page, a row is written only when its value
    ''' differs from the one it was loaded with.
    ''' </summary>
    Private Sub Add_reg_InternetExplorer()
        ' Any exception ends the method and is reported. Options written before the failure stay written,
        ' and every option after it is skipped, so a failure near the top can leave most of this
        ' list unapplied.
        Try
            ' Rows are found with ListView.FindItemWithText, which returns the first item whose
            ' text begins with the given string. Each label used here must therefore not be the
            ' start of another label earlier in the list. The lookup is repeated for every use
            ' rather than stored in a variable, so renaming a label means changing every copy of
            ' it in the block.
            If lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20") IsNot Nothing Then
                ' A row is written only when its trimmed column-1 text differs from the Tag on
                ' that subitem, which holds the value the row was loaded with. Example: a row
                ' loaded as "Disable" and now showing "Enable" passes this test, while a row
                ' showing "Enable" both times writes nothing.
                If lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20").SubItems(1).Tag Then
                    ' Only "Enable" writes anything for this option. Choosing any other value
                    ' writes nothing, so a limit of 20 already stored in these keys stays in
                    ' place.
                    If lv_InternetExplorer.FindItemWithText("Set Maximum downloads to 20").SubItems(1).Text.Trim = "Enable" Then
                        ' CreateSubKey opens the key for writing and creates it and any missing
                        ' parent keys first, so the roots need not already hold this path.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                        ' The same limit of 20 goes to both the HTTP 1.1 and the HTTP 1.0
                        ' per-server connection counts. It is written in three of the four roots,
                        ' NormeBex01, NormeBex02 and NormeBex2.
                        registrykey1.SetValue("MaxConnectionsPerServer", 20, RegistryValueKind.DWord)
                        registrykey1.SetValue("MaxConnectionsPer1_0Server", 20, RegistryValueKind.DWord)
                        ' Each key is closed before registrykey1 is pointed at the next one;
                        ' reassigning without Close would leave the earlier handle open until it
                        ' is collected.
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                        registrykey1.SetValue("MaxConnectionsPerServer", 20, RegistryValueKind.DWord)
                        registrykey1.SetValue("MaxConnectionsPer1_0Server", 20, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                        registrykey1.SetValue("MaxConnectionsPerServer", 20, RegistryValueKind.DWord)
                        registrykey1.SetValue("MaxConnectionsPer1_0Server", 20, RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Browser Tabs") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Browser Tabs").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Browser Tabs").SubItems(1).Tag Then
                    ' Tabbed browsing is written only under NormeBex01, as a DWord Enabled value.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\TabbedBrowsing")
                    ' IIf picks 1 for "Enable" and 0 for any other text, including an empty cell.
                    ' IIf evaluates both arguments before it chooses, which does no harm here
                    ' because both are constants.
                    registrykey1.SetValue("Enabled", IIf(lv_InternetExplorer.FindItemWithText("Browser Tabs").SubItems(1).Text.Trim = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()

                End If
            End If
            ' This option has no Tag comparison, so the search page is rewritten on every call
            ' whether or not the user changed it.
            If lv_InternetExplorer.FindItemWithText("Default Search Page") IsNot Nothing Then
                Try
                    ' Removes the key at NormeBex\Microsoft\Internet Explorer\SearchScopes named
                    ' by the Yahoo scope GUID used below. This path has no Software segment,
                    ' unlike the paths the Yahoo writes use. The empty Catch lets a missing key or
                    ' any other failure of the delete pass quietly, so the choice below still
                    ' runs.
                    Registry.LocalMachine.DeleteSubKeyTree("NormeBex\Microsoft\Internet Explorer\SearchScopes\{BFF78D2B-A031-46A0-9B83-A70E038FE677}")
                Catch ex As Exception

                End Try

                If lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim = "www.yahoo.com" Then
                    ' The same seven values are written, in this order, under NormeBex, NormeBex2,
                    ' NormeBex01 and NormeBex02, each in a key named by the Yahoo scope GUID.
                    ' ShowSearchSuggestions is a DWord 1 and the other six are strings. An
                    ' exception in one root skips the roots after it.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Software\Microsoft\Internet Explorer\SearchScopes\{BFF78D2B-A031-46A0-9B83-A70E038FE677}")
                    registrykey1.SetValue("DisplayName", "Yahoo! Search", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://search.yahoo.com/search?p={searchTerms}&ei=utf-8&fr=b2ie7", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://ie.search.yahoo.com/os?command={SearchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/9/A/D/9ADA489C-9BDC-4E53-9E07-A157C414DB5B/Yahoo.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    ' The four Yahoo copies share nothing, so a change to any Yahoo value has to
                    ' be made in all four blocks.
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\Software\Microsoft\Internet Explorer\SearchScopes\{BFF78D2B-A031-46A0-9B83-A70E038FE677}")
                    registrykey1.SetValue("DisplayName", "Yahoo! Search", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://search.yahoo.com/search?p={searchTerms}&ei=utf-8&fr=b2ie7", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://ie.search.yahoo.com/os?command={SearchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/9/A/D/9ADA489C-9BDC-4E53-9E07-A157C414DB5B/Yahoo.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\SearchScopes\{BFF78D2B-A031-46A0-9B83-A70E038FE677}")
                    registrykey1.SetValue("DisplayName", "Yahoo! Search", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://search.yahoo.com/search?p={searchTerms}&ei=utf-8&fr=b2ie7", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://ie.search.yahoo.com/os?command={SearchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/9/A/D/9ADA489C-9BDC-4E53-9E07-A157C414DB5B/Yahoo.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Internet Explorer\SearchScopes\{BFF78D2B-A031-46A0-9B83-A70E038FE677}")
                    registrykey1.SetValue("DisplayName", "Yahoo! Search", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://search.yahoo.com/search?p={searchTerms}&ei=utf-8&fr=b2ie7", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://ie.search.yahoo.com/os?command={SearchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/9/A/D/9ADA489C-9BDC-4E53-9E07-A157C414DB5B/Yahoo.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://search.yahoo.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                ElseIf lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim = "www.google.com" Then
                    ' The Google scope has its own GUID key, and the delete above does not touch
                    ' it. A Google scope written on an earlier call therefore remains after the
                    ' user switches to Yahoo or to a custom page. The URL keeps its
                    ' {searchTerms}-style placeholders as literal text.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Software\Microsoft\Internet Explorer\SearchScopes\{758B870D-DF78-4A6A-9955-DEDDCACF94DC}")
                    registrykey1.SetValue("DisplayName", "Google", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://www.google.com/search?q={searchTerms}&rls=com.microsoft:{language}&ie={inputEncoding}&oe={outputEncoding}&startIndex={startIndex?}&startPage={startPage}", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://suggestqueries.google.com/complete/search?output=firefox&client=IE8&qu={searchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/A/3/C/A3C89D63-E2F0-460D-9F5F-23B51EA52B5E/Google.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    ' As with Yahoo, the same seven values repeat for NormeBex2, NormeBex01 and
                    ' NormeBex02, so an edit must reach all four copies.
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\Software\Microsoft\Internet Explorer\SearchScopes\{758B870D-DF78-4A6A-9955-DEDDCACF94DC}")
                    registrykey1.SetValue("DisplayName", "Google", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://www.google.com/search?q={searchTerms}&rls=com.microsoft:{language}&ie={inputEncoding}&oe={outputEncoding}&startIndex={startIndex?}&startPage={startPage}", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://suggestqueries.google.com/complete/search?output=firefox&client=IE8&qu={searchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/A/3/C/A3C89D63-E2F0-460D-9F5F-23B51EA52B5E/Google.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\SearchScopes\{758B870D-DF78-4A6A-9955-DEDDCACF94DC}")
                    registrykey1.SetValue("DisplayName", "Google", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://www.google.com/search?q={searchTerms}&rls=com.microsoft:{language}&ie={inputEncoding}&oe={outputEncoding}&startIndex={startIndex?}&startPage={startPage}", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://suggestqueries.google.com/complete/search?output=firefox&client=IE8&qu={searchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/A/3/C/A3C89D63-E2F0-460D-9F5F-23B51EA52B5E/Google.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Internet Explorer\SearchScopes\{758B870D-DF78-4A6A-9955-DEDDCACF94DC}")
                    registrykey1.SetValue("DisplayName", "Google", RegistryValueKind.String)
                    registrykey1.SetValue("URL", "http://www.google.com/search?q={searchTerms}&rls=com.microsoft:{language}&ie={inputEncoding}&oe={outputEncoding}&startIndex={startIndex?}&startPage={startPage}", RegistryValueKind.String)
                    registrykey1.SetValue("ShowSearchSuggestions", 1, RegistryValueKind.DWord)
                    registrykey1.SetValue("SuggestionsURL", "http://suggestqueries.google.com/complete/search?output=firefox&client=IE8&qu={searchTerms}", RegistryValueKind.String)
                    registrykey1.SetValue("OSDFileURL", "http://download.microsoft.com/download/A/3/C/A3C89D63-E2F0-460D-9F5F-23B51EA52B5E/Google.xml", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconURL", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.SetValue("FaviconPath", "http://www.google.com/favicon.ico", RegistryValueKind.String)
                    registrykey1.Close()
                Else
                    ' Only this case writes Search Page; neither search-scope branch sets it. The
                    ' trimmed text is stored exactly as entered, so an empty cell stores an empty
                    ' string in all four roots.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Search Page", lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()
                    ' For the NormeBex root this path has no Software segment, while the other
                    ' three roots include one.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Search Page", lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex2\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Search Page", lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex02\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Search Page", lv_InternetExplorer.FindItemWithText("Default Search Page").SubItems(1).Text.Trim, RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            ' "Enable" stores "yes" and any other text stores "no", in NormeBex01 only. This
            ' If/Else has the same effect as the IIf form the later string flags use.
            If lv_InternetExplorer.FindItemWithText("Enable Browser Extensions") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Enable Browser Extensions").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Enable Browser Extensions").SubItems(1).Tag Then
                    If lv_InternetExplorer.FindItemWithText("Enable Browser Extensions").SubItems(1).Text.Trim = "Enable" Then
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("Enable Browser Extensions", "yes", RegistryValueKind.String)
                        registrykey1.Close()
                    Else
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("Enable Browser Extensions", "no", RegistryValueKind.String)
                        registrykey1.Close()
                    End If
                End If
            End If

            If lv_InternetExplorer.FindItemWithText("IE Phishing Filter") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("IE Phishing Filter").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("IE Phishing Filter").SubItems(1).Tag Then
                    ' Two different value names are written in two roots: Enabled under NormeBex01
                    ' and EnabledV8 under NormeBex. Both take the same 1 or 0, so any change must
                    ' touch both.
                    If lv_InternetExplorer.FindItemWithText("IE Phishing Filter").SubItems(1).Text.Trim = "Enable" Then
                        ' Enabled under NormeBex01 is written before EnabledV8 under NormeBex. If
                        ' the second write throws, the first has already been stored.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\PhishingFilter")
                        registrykey1.SetValue("Enabled", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Internet Explorer\PhishingFilter")
                        registrykey1.SetValue("EnabledV8", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                    Else
                        ' Same pair of keys and names as the branch above, with 0 in both.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\PhishingFilter")
                        registrykey1.SetValue("Enabled", 0, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Microsoft\Internet Explorer\PhishingFilter")
                        registrykey1.SetValue("EnabledV8", 0, RegistryValueKind.DWord)
                        registrykey1.Close()
                    End If

                End If
            End If

            ' "Enable" here stores 1, which turns update checking off, and any other text stores
            ' 0.
            If lv_InternetExplorer.FindItemWithText("No Update Checking") IsNot Nothing Then
                ' Written to NormeBex01 only, as a DWord in the same Main key that the string
                ' flags below use.
                If lv_InternetExplorer.FindItemWithText("No Update Checking").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("No Update Checking").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("NoUpdateCheck", IIf(lv_InternetExplorer.FindItemWithText("No Update Checking").SubItems(1).Text.Trim = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If
            ' As with the other Main string flags in NormeBex01, "Enable" stores "yes" and any
            ' other text stores "no".
            If lv_InternetExplorer.FindItemWithText("Play Background Sound") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Play Background Sound").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Play Background Sound").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    ' Only the exact text "Enable" gives "yes". A cell reading, for example,
                    ' "Enabled" or left empty stores "no".
                    registrykey1.SetValue("Play_Background_Sounds", IIf(lv_InternetExplorer.FindItemWithText("Play Background Sound").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            ' The label is "Play Animation" but the value written is Play_Animations, plural, in
            ' the NormeBex01 Main key.
            If lv_InternetExplorer.FindItemWithText("Play Animation") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Play Animation").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Play Animation").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Play_Animations", IIf(lv_InternetExplorer.FindItemWithText("Play Animation").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            If lv_InternetExplorer.FindItemWithText("Save Session History and Exit") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Save Session History and Exit").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Save Session History and Exit").SubItems(1).Tag Then

                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    ' This row stores "yes" for "Enable" and "no" for anything else, like the
                    ' neighbouring flags.
                    registrykey1.SetValue("Save_Session_History_On_Exit", IIf(lv_InternetExplorer.FindItemWithText("Save Session History and Exit").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()

                End If
            End If

            If lv_InternetExplorer.FindItemWithText("Search Box") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Search Box").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Search Box").SubItems(1).Tag Then
                    ' This block writes to NormeBex alone, under the policies path. "Enable"
                    ' stores NoSearchBox = 0.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex\Software\policies\Microsoft\Internet Explorer\infodelivery\Restrictions")
                    ' Any text other than "Enable", including an empty cell, stores 1. Registry
                    ' key names are compared without regard to case, so the lowercase policies and
                    ' infodelivery segments still reach keys spelled with capitals.
                    registrykey1.SetValue("NoSearchBox", IIf(lv_InternetExplorer.FindItemWithText("Search Box").SubItems(1).Text.Trim = "Enable", 0, 1), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If

            If lv_InternetExplorer.FindItemWithText("Show Status Bar") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Show Status Bar").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Show Status Bar").SubItems(1).Tag Then
                    ' The flags from here to "Show full URL" all follow one pattern. Each writes a
                    ' "yes" or "no" string, chosen by whether the text is "Enable", to one value
                    ' in the NormeBex01 Main key.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Show_StatusBar", IIf(lv_InternetExplorer.FindItemWithText("Show Status Bar").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            ' "Show ToolBar" is not the start of "Show URL ToolBar", so the prefix lookup keeps
            ' these two rows apart.
            If lv_InternetExplorer.FindItemWithText("Show ToolBar") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Show ToolBar").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Show ToolBar").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Show_ToolBar", IIf(lv_InternetExplorer.FindItemWithText("Show ToolBar").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            ' FindItemWithText matches by the start of the text, so "Show URL ToolBar" and "Show
            ' URL in statusbar" are told apart only by their full labels. A shorter label such as
            ' "Show URL" would find whichever of them comes first in the list.
            If lv_InternetExplorer.FindItemWithText("Show URL ToolBar") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Show URL ToolBar").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Show URL ToolBar").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Show_URLToolBar", IIf(lv_InternetExplorer.FindItemWithText("Show URL ToolBar").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Script Debugger") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Script Debugger").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Script Debugger").SubItems(1).Tag Then
                    ' The label names the debugger, but the stored value is the inverse: "Enable"
                    ' gives "no" and any other text gives "yes".
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    ' The value name is "Disable Script Debugger", and "Enable" stores "no" in
                    ' it.
                    registrykey1.SetValue("Disable Script Debugger", IIf(lv_InternetExplorer.FindItemWithText("Script Debugger").SubItems(1).Text.Trim = "Enable", "no", "yes"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Use Clear Type") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Use Clear Type").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Use Clear Type").SubItems(1).Tag Then
                    ' UseClearType is stored as the string "yes" or "no", not as a DWord, like the
                    ' other Main flags in this root.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("UseClearType", IIf(lv_InternetExplorer.FindItemWithText("Use Clear Type").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Display inline images") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Display inline images").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Display inline images").SubItems(1).Tag Then
                    ' The value name capitalises words that the label does not. Registry value
                    ' names are compared without regard to case, so either spelling reaches the
                    ' same value.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Display Inline Images", IIf(lv_InternetExplorer.FindItemWithText("Display inline images").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Show URL in statusbar") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Show URL in statusbar").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Show URL in statusbar").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Show_URLinStatusBar", IIf(lv_InternetExplorer.FindItemWithText("Show URL in statusbar").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If

            If lv_InternetExplorer.FindItemWithText("Full screen view") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Full screen view").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Full screen view").SubItems(1).Tag Then
                    ' FullScreen follows the same "yes" or "no" string pattern and writes only to
                    ' NormeBex01.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("FullScreen", IIf(lv_InternetExplorer.FindItemWithText("Full screen view").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Show full URL") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Show full URL").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Show full URL").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Internet Explorer\Main")
                    registrykey1.SetValue("Show_FullURL", IIf(lv_InternetExplorer.FindItemWithText("Show full URL").SubItems(1).Text.Trim = "Enable", "yes", "no"), RegistryValueKind.String)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Warn On Intranet") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Warn On Intranet").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Warn On Intranet").SubItems(1).Tag Then
                    ' This option and the two after it write a DWord 1 for "Enable" and 0
                    ' otherwise, to the Internet Settings key under NormeBex01. That is the same
                    ' key that holds the connection limits in that root.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                    registrykey1.SetValue("WarnOnIntranet", IIf(lv_InternetExplorer.FindItemWithText("Warn On Intranet").SubItems(1).Text.Trim = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If
            If lv_InternetExplorer.FindItemWithText("Migrate Proxy settings") IsNot Nothing Then
                If lv_InternetExplorer.FindItemWithText("Migrate Proxy settings").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Migrate Proxy settings").SubItems(1).Tag Then
                    ' MigrateProxy goes to Internet Settings, not Main. Like the other flags, an
                    ' empty cell stores 0.
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                    registrykey1.SetValue("MigrateProxy", IIf(lv_InternetExplorer.FindItemWithText("Migrate Proxy settings").SubItems(1).Text.Trim = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If
            ' "Proxy" is not the start of "Migrate Proxy settings", so those two rows do not
            ' collide. A label such as "Proxy server" placed earlier in the list would be found
            ' here instead.
            If (lv_InternetExplorer.FindItemWithText("Proxy") IsNot Nothing) Then
                If lv_InternetExplorer.FindItemWithText("Proxy").SubItems(1).Text.Trim <> lv_InternetExplorer.FindItemWithText("Proxy").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Microsoft\Windows\CurrentVersion\Internet Settings")
                    ' Only the ProxyEnable switch is written. This method writes no proxy server
                    ' address or bypass list.
                    registrykey1.SetValue("ProxyEnable", IIf(lv_InternetExplorer.FindItemWithText("Proxy").SubItems(1).Text.Trim = "Enable", 1, 0), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If
            If (lv_InternetExplorer.FindItemWithText("Block Popups") IsNot Nothing) Then
                ' Unlike the rows above, this comparison uses the untrimmed text. A value with
                ' stray spaces therefore counts as changed even when its trimmed form equals the
                ' Tag.
                If lv_InternetExplorer.FindItemWithText("Block Popups").SubItems(1).Text <> lv_InternetExplorer.FindItemWithText("Block Popups").SubItems(1).Tag Then
                    registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\SOFTWARE\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_WEBOC_POPUPMANAGEMENT")
                    ' Here the test is for "Disable", not "Enable". "Disable" stores 0 in the
                    ' iexplore.exe value, and every other text, including an empty cell, stores 1.
                    registrykey1.SetValue("iexplore.exe", IIf(lv_InternetExplorer.FindItemWithText("Block Popups").SubItems(1).Text.Trim = "Disable", 0, 1), RegistryValueKind.DWord)
                    registrykey1.Close()
                End If
            End If
            If (lv_InternetExplorer.FindItemWithText("Welcome Page") IsNot Nothing) Then
                ' This comparison also uses the untrimmed text, as the popup row does.
                If lv_InternetExplorer.FindItemWithText("Welcome Page").SubItems(1).Text <> lv_InternetExplorer.FindItemWithText("Welcome Page").SubItems(1).Tag Then
                    ' Only "Disable" writes anything. Choosing "Enable" later writes nothing and
                    ' does not remove the seven values, so they stay as written.
                    If lv_InternetExplorer.FindItemWithText("Welcome Page").SubItems(1).Text.Trim = "Disable" Then
                        ' All of these values go into the Policies Main key under NormeBex01 only.
                        ' That key is opened and closed once for each value.
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        ' Because the key is reopened for each value, each write stands alone. An
                        ' exception on one value leaves the earlier values written and skips the
                        ' rest.
                        registrykey1.SetValue("DisableFirstRunCustomize", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("IE8RunOnceLastShown", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("IE8RunPerInstallCompleted", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        ' An empty Byte array with RegistryValueKind.Binary creates the value with
                        ' zero bytes of data, so the name exists but holds nothing.
                        registrykey1.SetValue("IE8RunOnceCompletionTime", New Byte() {}, RegistryValueKind.Binary)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("IE8RunOnceLastShown_TIMESTAMP", New Byte() {}, RegistryValueKind.Binary)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        ' The four DWord flags are set to 1 and the three binary values are left
                        ' empty. Each write is independent, so their order does not change the
                        ' result.
                        registrykey1.SetValue("IE8TourShown", 1, RegistryValueKind.DWord)
                        registrykey1.Close()
                        registrykey1 = Registry.LocalMachine.CreateSubKey("NormeBex01\Software\Policies\Microsoft\Internet Explorer\Main")
                        registrykey1.SetValue("IE8TourShownTime", New Byte() {}, RegistryValueKind.Binary)
                        registrykey1.Close()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Only the exception message is shown, titled with the product name. The message does
            ' not say which option failed, so the first row that failed has to be found from the
            ' message text.
            MessageBox.Show(ex.Message, Me.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' registrykey1 is not declared in this method, so it outlives the call. This closes
            ' whichever key was assigned last. On the normal path that key is already closed, and
            ' closing a RegistryKey a second time has no effect. After an exception it releases
            ' the key that was open when the write failed.
            If registrykey1 IsNot Nothing Then registrykey1.Close()
        End Try
    End Sub

End Class
