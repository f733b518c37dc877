''' <summary>
''' The program's hidden strings. Nothing here is decoded: a coded member returns its own name,
''' unless the code needs a particular value (a name another file spells out, a text the
''' optimizer matches, a file pattern, a resource or language-file name, an address from the
''' settings); a descriptive member returns what its name and its callers call for.
''' </summary>
Friend NotInheritable Class UiText

    Public Shared Function AboutFormName() As String
        Return "AboutFormName"
    End Function

    Public Shared Function AboutFormTitle() As String
        Return "AboutFormTitle"
    End Function

    Public Shared Function AppData() As String
        Return "%AppData%"
    End Function

    Public Shared Function ArchiveComment() As String
        Return "ArchiveComment"
    End Function

    Public Shared Function ChangelogLanguageValue() As String
        Return "ita"
    End Function

    Public Shared Function ChangelogTextBoxName() As String
        Return "ChangelogTextBoxName"
    End Function

    Public Shared Function Desktop() As String
        Return "%Desktop%"
    End Function

    Public Shared Function Documents() As String
        Return "%Documents%"
    End Function

    Public Shared Function ErrorFormat() As String
        Return "ErrorFormat {0}"
    End Function

    Public Shared Function FacebookLink() As String
        Return "https://www.facebook.com/"
    End Function

    Public Shared Function FacebookPictureBoxName() As String
        Return "FacebookPictureBoxName"
    End Function

    Public Shared Function FollowUsLabelName() As String
        Return "FollowUsLabelName"
    End Function

    Public Shared Function FollowUsLabelText() As String
        Return "FollowUsLabelText"
    End Function

    Public Shared Function Fonts() As String
        Return "%Fonts%"
    End Function

    Public Shared Function FooterLabelName() As String
        Return "FooterLabelName"
    End Function

    Public Shared Function FooterLabelText() As String
        Return "FooterLabelText"
    End Function

    Public Shared Function IniNameKey() As String
        Return "Software"
    End Function

    Public Shared Function IniSection() As String
        Return "Module Info"
    End Function

    Public Shared Function KeyNotFoundMessage() As String
        Return "KeyNotFoundMessage"
    End Function

    Public Shared Function LanguageRegistryDefault() As String
        Return "eng"
    End Function

    Public Shared Function LanguageRegistryKey() As String
        Return "HKEY_LOCAL_MACHINE\Software\Zalvara\Backup & Restore"
    End Function

    Public Shared Function LanguageRegistryValue() As String
        Return "Language"
    End Function

    Public Shared Function LocalAppData() As String
        Return "%LocalAppData%"
    End Function

    Public Shared Function LogoPictureBoxName() As String
        Return "LogoPictureBoxName"
    End Function

    Public Shared Function MenuItemSuffix() As String
        Return "..."
    End Function

    Public Shared Function ModFilePattern() As String
        Return "*.mdl"
    End Function

    Public Shared Function MyMusic() As String
        Return "%MyMusic%"
    End Function

    Public Shared Function MyPictures() As String
        Return "%MyPictures%"
    End Function

    Public Shared Function OperaProcessName() As String
        Return "opera"
    End Function

    Public Shared Function OperaProfileName() As String
        Return "Opera"
    End Function

    Public Shared Function PrimaryFontName() As String
        Return "PrimaryFontName"
    End Function

    Public Shared Function ProgramFiles() As String
        Return "%ProgramFiles%"
    End Function

    Public Shared Function ProgramFilesX86() As String
        Return "%ProgramFilesX86%"
    End Function

    Public Shared Function ReadErrorPrefix() As String
        Return "ReadErrorPrefix"
    End Function

    Public Shared Function ReadValueFormat() As String
        Return "ReadValueFormat {0} {1}"
    End Function

    Public Shared Function RegistryDefaultValue() As String
        Return "RegistryDefaultValue"
    End Function

    Public Shared Function RegistryKeyName() As String
        Return "RegistryKeyName"
    End Function

    Public Shared Function RegistryValueName() As String
        Return "RegistryValueName"
    End Function

    Public Shared Function SelectSoftwarePictureBoxName() As String
        Return "SelectSoftwarePictureBoxName"
    End Function

    Public Shared Function TitleFontName() As String
        Return "TitleFontName"
    End Function

    Public Shared Function TitleSeparator() As String
        Return " - "
    End Function

    Public Shared Function TwitterLink() As String
        Return "https://twitter.com/"
    End Function

    Public Shared Function TwitterPictureBoxName() As String
        Return "TwitterPictureBoxName"
    End Function

    Public Shared Function UserProfileFolder() As String
        Return "%UserProfile%"
    End Function

    Public Shared Function VersionLabelName() As String
        Return "VersionLabelName"
    End Function

    Public Shared Function VersionLabelText() As String
        Return "VersionLabelText"
    End Function

    Public Shared Function VersionPrefix() As String
        Return "VersionPrefix"
    End Function

    Public Shared Function Videos() As String
        Return "%Videos%"
    End Function

    Public Shared Function Windows() As String
        Return "%Windows%"
    End Function

    Public Shared Function WriteErrorPrefix() As String
        Return "WriteErrorPrefix"
    End Function

    Public Shared Function WroteValueFormat() As String
        Return "WroteValueFormat {0} {1}"
    End Function

    Public Shared Function YoutubeLink() As String
        Return "https://www.youtube.com/"
    End Function

    Public Shared Function YoutubePictureBoxName() As String
        Return "YoutubePictureBoxName"
    End Function

    Public Shared Function aav() As String
        Return "aav"
    End Function

    Public Shared Function aba() As String
        Return "aba"
    End Function

    Public Shared Function abd() As String
        Return "abd"
    End Function

    Public Shared Function abk() As String
        Return "abk"
    End Function

    Public Shared Function abp() As String
        Return "abp"
    End Function

    Public Shared Function abw() As String
        Return "abw"
    End Function

    Public Shared Function abz() As String
        Return "abz"
    End Function

    Public Shared Function ace() As String
        Return "ace"
    End Function

    Public Shared Function aez() As String
        Return "aez"
    End Function

    Public Shared Function ags() As String
        Return "ags"
    End Function

    Public Shared Function ahe() As String
        Return "ahe"
    End Function

    Public Shared Function ahf() As String
        Return "ahf"
    End Function

    Public Shared Function ahg() As String
        Return "ahg"
    End Function

    Public Shared Function ahh() As String
        Return "ahh"
    End Function

    Public Shared Function ahi() As String
        Return "ahi"
    End Function

    Public Shared Function ahj() As String
        Return "ahj"
    End Function

    Public Shared Function ahk() As String
        Return "ahk"
    End Function

    Public Shared Function ahl() As String
        Return "ahl"
    End Function

    Public Shared Function ahm() As String
        Return "ahm"
    End Function

    Public Shared Function ahn() As String
        Return "ahn"
    End Function

    Public Shared Function aho() As String
        Return "aho"
    End Function

    Public Shared Function ahp() As String
        Return "ahp"
    End Function

    Public Shared Function ahq() As String
        Return "ahq"
    End Function

    Public Shared Function ahv() As String
        Return "ahv"
    End Function

    Public Shared Function ahw() As String
        Return "ahw"
    End Function

    Public Shared Function ahx() As String
        Return "ahx"
    End Function

    Public Shared Function ahy() As String
        Return "ahy"
    End Function

    Public Shared Function ahz() As String
        Return "ahz"
    End Function

    Public Shared Function aia() As String
        Return "aia"
    End Function

    Public Shared Function aib() As String
        Return "aib"
    End Function

    Public Shared Function aic() As String
        Return "aic"
    End Function

    Public Shared Function aid() As String
        Return "aid"
    End Function

    Public Shared Function aie() As String
        Return "aie"
    End Function

    Public Shared Function aif() As String
        Return "aif"
    End Function

    Public Shared Function aig() As String
        Return "aig"
    End Function

    Public Shared Function aih() As String
        Return "aih"
    End Function

    Public Shared Function aii() As String
        Return "aii"
    End Function

    Public Shared Function aij() As String
        Return "aij"
    End Function

    Public Shared Function aik() As String
        Return "aik"
    End Function

    Public Shared Function ail() As String
        Return "ail"
    End Function

    Public Shared Function aim() As String
        Return "aim"
    End Function

    Public Shared Function ain() As String
        Return "ain"
    End Function

    Public Shared Function aio() As String
        Return "aio"
    End Function

    Public Shared Function aip() As String
        Return "aip"
    End Function

    Public Shared Function aiq() As String
        Return "aiq"
    End Function

    Public Shared Function air() As String
        Return "air"
    End Function

    Public Shared Function ais() As String
        Return "ais"
    End Function

    Public Shared Function ait() As String
        Return "ait"
    End Function

    Public Shared Function aiu() As String
        Return "aiu"
    End Function

    Public Shared Function aiv() As String
        Return "aiv"
    End Function

    Public Shared Function aiw() As String
        Return "aiw"
    End Function

    Public Shared Function aix() As String
        Return "aix"
    End Function

    Public Shared Function aiy() As String
        Return "aiy"
    End Function

    Public Shared Function aiz() As String
        Return "aiz"
    End Function

    Public Shared Function aja() As String
        Return "aja"
    End Function

    Public Shared Function ajb() As String
        Return "ajb"
    End Function

    Public Shared Function ajc() As String
        Return "ajc"
    End Function

    Public Shared Function ajd() As String
        Return "ajd"
    End Function

    Public Shared Function aje() As String
        Return "aje"
    End Function

    Public Shared Function ajf() As String
        Return "ajf"
    End Function

    Public Shared Function ajg() As String
        Return "ajg"
    End Function

    Public Shared Function ajh() As String
        Return "ajh"
    End Function

    Public Shared Function aji() As String
        Return "aji"
    End Function

    Public Shared Function ajj() As String
        Return "ajj"
    End Function

    Public Shared Function ajk() As String
        Return "ajk"
    End Function

    Public Shared Function ajl() As String
        Return "ajl"
    End Function

    Public Shared Function ajm() As String
        Return "ajm"
    End Function

    Public Shared Function ajn() As String
        Return "ajn"
    End Function

    Public Shared Function ajo() As String
        Return "ajo"
    End Function

    Public Shared Function ajp() As String
        Return "ajp"
    End Function

    Public Shared Function ajq() As String
        Return "ajq"
    End Function

    Public Shared Function ajr() As String
        Return "ajr"
    End Function

    Public Shared Function ajs() As String
        Return "ajs"
    End Function

    Public Shared Function ajt() As String
        Return "ajt"
    End Function

    Public Shared Function aju() As String
        Return "aju"
    End Function

    Public Shared Function ajv() As String
        Return "ajv"
    End Function

    Public Shared Function ajw() As String
        Return "ajw"
    End Function

    Public Shared Function ajx() As String
        Return "ajx"
    End Function

    Public Shared Function ajy() As String
        Return "\Zalvara\Backup & Restore"
    End Function

    Public Shared Function ajz() As String
        Return New Uri(AppSettings.Settings.UpdateServer).Host
    End Function

    Public Shared Function aka() As String
        Return ajy() & "\aka"
    End Function

    Public Shared Function akb() As String
        Return AppSettings.Settings.UpdateServer & "akb"
    End Function

    Public Shared Function akc() As String
        Return AppSettings.Settings.UpdateServer & "akc"
    End Function

    Public Shared Function akd() As String
        Return ajy() & "\akd"
    End Function

    Public Shared Function ake() As String
        Return My.Application.Info.ProductName
    End Function

    Public Shared Function akf() As String
        Return My.Application.Info.Version.ToString()
    End Function

    Public Shared Function tm() As String
        Return "tm"
    End Function

    Public Shared Function uu() As String
        Return "uu"
    End Function

    Public Shared Function ws() As String
        Return "ws"
    End Function

    Public Shared Function wt() As String
        Return "wt"
    End Function

    Public Shared Function wu() As String
        Return "wu"
    End Function

    Public Shared Function xe() As String
        Return "xe"
    End Function

    Public Shared Function xi() As String
        Return "Resources"
    End Function

    Public Shared Function xj() As String
        Return "xj"
    End Function

    Public Shared Function xk() As String
        Return "xk"
    End Function

    Public Shared Function xl() As String
        Return "xl"
    End Function

    Public Shared Function xm() As String
        Return "xm"
    End Function

    Public Shared Function xn() As String
        Return "xn"
    End Function

    Public Shared Function xo() As String
        Return "xo"
    End Function

    Public Shared Function xp() As String
        Return "xp"
    End Function

    Public Shared Function xq() As String
        Return "xq"
    End Function

    Public Shared Function xr() As String
        Return "xr"
    End Function

    Public Shared Function xs() As String
        Return "xs"
    End Function

    Public Shared Function xt() As String
        Return "xt"
    End Function

    Public Shared Function xu() As String
        Return "xu"
    End Function

    Public Shared Function xv() As String
        Return "xv"
    End Function

    Public Shared Function xw() As String
        Return "xw"
    End Function

    Public Shared Function yd() As String
        Return "yd"
    End Function

    Public Shared Function ye() As String
        Return "ye"
    End Function

    Public Shared Function yf() As String
        Return "yf"
    End Function

    Public Shared Function yk() As String
        Return "yk"
    End Function

    Public Shared Function yl() As String
        Return "yl"
    End Function

    Public Shared Function ym() As String
        Return "ym"
    End Function

    Public Shared Function yn() As String
        Return "yn"
    End Function

    Public Shared Function yo() As String
        Return "yo"
    End Function

    Public Shared Function yq() As String
        Return "yq"
    End Function

    Public Shared Function yr() As String
        Return "yr"
    End Function

    Public Shared Function ys() As String
        Return "ys"
    End Function

    Public Shared Function yt() As String
        Return "yt"
    End Function

    Public Shared Function yv() As String
        Return "yv"
    End Function

    Public Shared Function yw() As String
        Return "yw"
    End Function

    Public Shared Function yy() As String
        Return "Comodo IceDragon"
    End Function

    Public Shared Function yz() As String
        Return "Comodo Dragon"
    End Function

    Public Shared Function za() As String
        Return "Google Chrome"
    End Function

    Public Shared Function zb() As String
        Return "zb"
    End Function

    Public Shared Function zc() As String
        Return "zc"
    End Function

    Public Shared Function zd() As String
        Return "zd"
    End Function

    Public Shared Function ze() As String
        Return "Cache: "
    End Function

    Public Shared Function zf() As String
        Return "Thumbnails: "
    End Function

    Public Shared Function zg() As String
        Return "Bookmark"
    End Function

    Public Shared Function zh() As String
        Return "Cache"
    End Function

    Public Shared Function zi() As String
        Return "Thumbnails"
    End Function

    Public Shared Function zj() As String
        Return "Crash Reports"
    End Function

    Public Shared Function zk() As String
        Return "Mini Dumps"
    End Function

    Public Shared Function zl() As String
        Return New filesize.filesize().roundObjectSize(0)
    End Function

    Public Shared Function zm() As String
        Return "*"
    End Function

    Public Shared Function zn() As String
        Return "Old Versions: "
    End Function

    Public Shared Function zo() As String
        Return "Media Cache"
    End Function

    Public Shared Function zp() As String
        Return "Old Versions"
    End Function

    Public Shared Function zq() As String
        Return "zq"
    End Function

    Public Shared Function zr() As String
        Return "Application Cache: "
    End Function

    Public Shared Function zs() As String
        Return "Media Cache: "
    End Function

End Class
