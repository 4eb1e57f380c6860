''' <summary>
''' Shows a licence agreement as rich text and lets the user accept or decline it. The constructor
''' stores the licence detail it is given, and the Load handler later picks one of three built-in
''' RTF documents from that detail's adviser enterprise ID. The detail must therefore be supplied
''' before the form is shown. On load the Decline option is selected and OK is disabled, and the two
''' radio-button handlers then keep OK enabled only while Accept is checked.
''' </summary>
Public Class frmLicenceAgreement

    ''' <summary>
    ''' Licence detail supplied to the constructor and kept for the Load handler, which reads only
    ''' licenceAdviser.primaryEnterpriseID from it. It is not checked for Nothing. If it or its
    ''' licenceAdviser is Nothing, the member access in Load throws NullReferenceException when the
    ''' form loads, not when it is constructed.
    ''' </summary>
    Private m_licenceDetail As SoilMateWeb.LicenceDetail

#Region "Constructors"
    ''' <summary>
    ''' Takes the licence detail up front because the agreement text is not built here but in Load,
    ''' which runs later when the form is first shown. Storing it in m_licenceDetail is the only
    ''' hand-off between the two. InitializeComponent must come first, since it creates the controls
    ''' and applies the designer settings that the following lines and Load rely on.
    ''' </summary>
    Public Sub New(ByVal LicenceDetail As SoilMateWeb.LicenceDetail)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set after InitializeComponent so it replaces any icon the designer code assigned; moving
        ' it above that call would let the designer value win.
        Me.Icon = My.Resources.SoilMate

        ' Add any initialization after the InitializeComponent() call.
        m_licenceDetail = LicenceDetail
    End Sub
#End Region

    ''' <summary>
    ''' Runs when the form loads, before it is first displayed. It puts the choice into a known
    ''' declined state, builds exactly one RTF document into strAgreement according to the
    ''' enterprise ID, and only then hands it to rtbAgreement. The box is therefore filled once per
    ''' load, and the user cannot act on OK until Accept is chosen.
    ''' </summary>
    Private Sub frmLicenceAgreement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Forces the decline choice at every load, whatever the designer set. If Decline was not
        ' already checked, this raises rbtDecline.CheckedChanged, whose handler sets OK from
        ' rbtAccept.Checked.
        rbtDecline.Checked = True
        ' Needed as well as the line above. If Decline was already checked, setting Checked to
        ' True changes nothing and no CheckedChanged event fires, so without this line OK would
        ' keep whatever Enabled state the designer gave it.
        cmdOK.Enabled = False

        ' Starts empty and receives exactly one RTF document. Each branch of the Select below
        ' appends once, and Case Else catches every value not listed, so the &= on an empty string
        ' acts as a plain assignment.
        Dim strAgreement As String = ""

        ' Chooses the agreement by primaryEnterpriseID alone. A value of 1 gives the first text,
        ' and 5 or 6 gives the second. Every other value, including 0 and values such as 2, 3, 4
        ' or 7, falls to Case Else and gets the third. An ID added without its own Case shows the
        ' Case Else text.
        Select Case m_licenceDetail.licenceAdviser.primaryEnterpriseID
            ' The only text written as numbered clauses. Each number is followed by \tab, so the
            ' clause text starts at the hanging indent set by \fi-709\li709.
            Case 1
                ' The literal is one complete RTF document, split across many continuation lines
                ' only for source width. The pieces are joined before use, so a break may fall
                ' inside a word or even inside a control word; for example, "\" & "par" becomes
                ' \par. VB string literals do not treat backslash as an escape, so every backslash
                ' reaches the RTF parser as written, and a literal quote has to be written
                ' doubled. The outer braces and those of the font and colour tables must stay
                ' balanced through any edit.
                strAgreement &= "{\rtf1\fbidis\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fswiss\fprq2\fchar" & _
                                "set0 Arial;}{\f1\froman\fprq2\fcharset0 Times New Roman;}}" & vbCrLf & _
                                "{\colortbl ;\red0\gr" & _
                                "een0\blue255;}" & vbCrLf & _
                                "\viewkind4\uc1\pard\ltrpar\qc\cf1\lang1033\b\f0\fs16 LICENSE AGR" & _
                                "EEMENT\par" & vbCrLf & _
                                "\pard\ltrpar\b0\par" & vbCrLf & _
                                "\lang3081\b Jaltebex RALTEVIA Limited (ABN 12 345" & _
                                " 678 901)\lang1033\b0  grants to you a non-transferable and non-exclusive licens" & _
                                "e to use \lang3081\b SoilMate Software in association with delivery of the NU lo" & _
                                "gic advisory service \lang1033\b0 subject to the following conditions.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709 1\tab The term of this license is for the period (no" & _
                                "t exceeding one year) specified by \lang3081 RALTEVIA\lang1033  on delivery of the L" & _
                                "icense \lang3081 File\lang1033 .\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "2\tab This license will terminate im" & _
                                "mediately upon you ceasing to be a \lang3081 RALTEVIA\lang1033  \lang3081 Distributo" & _
                                "r\lang1033  or a Co-operative User, or on your breach of this license." & _
                                " Within thirty (30) days after expiry or termination of this licence, you must return to us all databases " & _
                                "in your possession or control that are generated using the Software (including analytical data relating " & _
                                "to each end customer, the interpretation of this data and fertiliser recommendations based on it) and certify " & _
                                "to us that all copies of the Software in any form that were in your possession or control have been destroyed " & _
                                "or returned to us.\par" & vbCrLf & _
                                "\par" & _
                                vbCrLf & _
                                "3\tab Only individuals authorized by \lang3081 RALTEVIA\lang1033  may use the Soft" & _
                                "ware.  A unique non transferable\b  \b0 License \lang3081 File\lang1033  will be" & _
                                " issued to all such persons and must be \lang3081 retained\lang1033  confidentia" & _
                                "l\lang3081 ly\lang1033  by them at all times.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "4\tab All intellectual " & _
                                "property rights in the Software and related documentation are \lang3081 vested w" & _
                                "ith RALTEVIA\lang1033 . You may not copy, alter, modify or adapt the Software in any" & _
                                " way including reverse engineering or de-compiling.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "5\tab All informa" & _
                                "tion in the Software other than that you input yourself is \lang3081 vested with" & _
                                " RALTEVIA\lang1033  and is confidential.  You may not copy or disclose that informat" & _
                                "ion to any third party except to the extent permitted by \lang3081 RALTEVIA\lang1033" & _
                                " .\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "6\tab You are solely responsible for the integrity of information " & _
                                "and data you input into databases for use with the Software.  You are solely res" & _
                                "ponsible for the interpretation and analysis of all information generated by the" & _
                                " Software.  You hereby indemnify \lang3081 RALTEVIA\lang1033  against any liability " & _
                                "or claim arising from any advice or recommendation you make using the Software.\" & _
                                "par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "7\tab You may use this Software for the provision of advice for land " & _
                                "in \lang3081 -:\par" & vbCrLf & _
                                "\lang1033\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li1418 Western Australia" & _
                                " (below the Tropic of Capricorn).\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\par" & vbCrLf & _
                                "8\tab\lang" & _
                                "3081 RALTEVIA\lang1033  warrants that the Software will substantially conform to the" & _
                                " user documentation in the help file of the Software.  Any misuse or unauthorize" & _
                                "d modification of the Software will void this limited warranty.  Subject to this" & _
                                " limited warranty and your rights under the Trade Practices Act (and equivalent " & _
                                "State and Territory legislation), \lang3081 RALTEVIA \lang1033 makes no warranty, re" & _
                                "presentation, promise or guarantee, either express or implied, with respect to t" & _
                                "he Software and related documentation, including their quality, performance, mer" & _
                                "chantability or fitness for a particular purpose.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "10\tab\lang3081 RALTEVIA" & _
                                "\lang1033  limits its liability for any breach of a condition or warranty under" & _
                                " this license or implied by virtue of any legislation to one of the following (a" & _
                                "t \lang3081 RALTEVIA's\lang1033  discretion): (a) the replacement of the Software or" & _
                                " the supply of equivalent software; (b) the payment for the cost of replacing th" & _
                                "e Software or acquiring equivalent Software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "11\tab Except to the ext" & _
                                "ent inconsistent with the Trade Practices Act (and equivalent State and Territor" & _
                                "y legislation): (a) in no event will \lang3081 RALTEVIA\lang1033  be liable for any " & _
                                "indirect, special, economic or consequential loss arising out of the use of or i" & _
                                "nability to use the Software including, but not limited to, damages or costs rel" & _
                                "ating to loss of income, profits, business, goodwill, data or computer programs;" & _
                                " (b) in no event will \lang3081 RALTEVIA\lang1033 's liability to you in connection " & _
                                "with the Software or this license exceed the amount you paid for the Software.\p" & _
                                "ar" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\tx900\par" & vbCrLf & _
                                "12\tab You are responsible for all taxe" & _
                                "s and duties payable in relation to your use of the Software or this license and" & _
                                " \lang3081 RALTEVIA\lang1033  may recover from you any goods and services tax payabl" & _
                                "e on the license fee charged for your use of the Software.\lang3081  \lang1033\p" & _
                                "ar" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "13\tab References in this license to:\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab """"Co-operative U" & _
                                "ser"""" means a consultant or researcher for \lang3081 RALTEVIA\lang1033 .\par" & vbCrLf & _
                                "\tab """ & _
                                """\lang3081 RALTEVIA\lang1033 """" means\lang3081  Jaltebex RALTEVIA Limited (ABN 12 345 " & _
                                "678 901)\lang1033\par" & vbCrLf & _
                                "\tab """"\lang3081 RALTEVIA Distributor\lang1033 """" means a com" & _
                                "pany appointed to resell \lang3081 RALTEVIA\lang1033  fertilizers.\par" & vbCrLf & _
                                "\tab """"Licen" & _
                                "se Code"""" means the code issued to you to access the Software.\par" & vbCrLf & _
                                "\tab """"Softw" & _
                                "are"""" means the \lang3081 SoilMate \lang1033 Software.\par" & vbCrLf & _
                                "\tab """"you"""" means t" & _
                                "he \lang3081 RALTEVIA\lang1033  \lang3081 Distributor\lang1033  or Co-operative User" & _
                                " to whom the Software is licensed.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\pard\ltrpar\tab To agree to be bo" & _
                                "und by the terms of this license click """"OK"""".  If you do not accept the terms o" & _
                                "f this license click """"Cancel"""" and return this Software to \lang3081 RALTEVIA.\cf0\" & _
                                "f1\fs24\par" & vbCrLf & _
                                "\cf1\lang1033\b\f0\fs16\par" & vbCrLf & _
                                "}" & vbCrLf
            ' Values 5 and 6 share one text. A comma-separated Case list matches either value and
            ' the first matching Case wins, so neither can reach Case Else.
            Case 5, 6
                ' Second document, built like the first. The colour table has one entry after the
                ' default, so \cf1 switches text to that blue (red 0, green 0, blue 255) and \cf0
                ' switches back to the default colour. Font sizes are in half-points, so \fs16
                ' gives 8 pt body text and \fs17 gives 8.5 pt for the asterisked footnote.
                ' Paragraphs using \fi-709\li709 are hanging indents: the left edge sits at 709
                ' twips (about 0.49 inch at 1440 twips per inch), and the first line starts 709
                ' twips further left, back at the margin.
                strAgreement &= "{\rtf1\fbidis\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fswiss\fprq2\fchar" & _
                                "set0 Arial;}{\f1\fswiss\fprq2\fcharset0 Microsoft Sans Serif;}{\f2\froman\fprq2\" & _
                                "fcharset0 Garamond;}{\f3\froman\fprq2\fcharset0 Times New Roman;}{\f4\fnil\fchar" & _
                                "set0 Microsoft Sans Serif;}}" & vbCrLf & _
                                "{\colortbl ;\red0\green0\blue255;}" & vbCrLf & _
                                "\viewkind4\uc1" & _
                                "\pard\ltrpar\qc\cf1\lang1033\b\f0\fs16 SOILMATE USER CONDITIONS (CORPORATE CUSTO" & _
                                "MERS*)\par" & vbCrLf & _
                                "\pard\ltrpar\b0\par" & vbCrLf & _
                                "\lang3081\b ObsaRel Pty Ltd (BELRELIO) " & _
                                "- ABN 98 765 432 109 \lang1033\b0 provides a SoilMate License File (License File" & _
                                ") to enable an individual software user (the User) to access SoilMate software. " & _
                                "In accepting the License File, the User accepts the following Conditions:\par" & vbCrLf & _
                                "\" & _
                                "par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "You are employed by a Corporate Customer who has an agreement with BELRELIO" & _
                                " for use of the Software.\par" & vbCrLf & _
                                "The term that software will operate following ac" & _
                                "ceptance of this License File is for the period specified by \lang3081 BELRELIO\lang1" & _
                                "033  on delivery of the License \lang3081 File\lang1033 .\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "Only indivi" & _
                                "duals authorized by your employer and \lang3081 BELRELIO\lang1033  may use the Softwa" & _
                                "re; a License \lang3081 File\lang1033  will be issued to all such persons.\par" & vbCrLf & _
                                "\" & _
                                "par" & vbCrLf & _
                                "The License File must be \lang3081 retained\lang1033  confidential\lang308" & _
                                "1 ly\lang1033  by you at all times.\par" & vbCrLf & _
                                "\pard\ltrpar\li360\par" & vbCrLf & _
                                "\pard\ltrpar Th" & _
                                "e User will not provide the License File to any other individual.\par" & vbCrLf & _
                                "\pard\ltr" & _
                                "par\fi-709\li709\par" & vbCrLf & _
                                "All intellectual property rights in the Software and relat" & _
                                "ed documentation are \lang3081 vested with BELRELIO\lang1033 . You may not copy, alte" & _
                                "r, modify or adapt the Software in any way including reverse engineering or de-c" & _
                                "ompiling.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "All information in the Software other than that input by yo" & _
                                "urself or your employer is \lang3081 vested with BELRELIO\lang1033  and is confidenti" & _
                                "al.  You may not copy or disclose that information to any third party except to " & _
                                "the extent permitted by \lang3081 BELRELIO.\lang1033\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "You are responsible f" & _
                                "or the integrity of information and data you input into databases for use with t" & _
                                "he Software. You and your employer are responsible for the integrity of the Eval" & _
                                "uation criteria, product data and reports generated by the Software. \par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "You may use this Software for the provision of advice for land in \lang3081 -:\" & _
                                "par" & vbCrLf & _
                                "\lang1033\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li1418 Tasmania/South Australia/Victoria" & _
                                "/Australian Capital Territory/New South Wales/Queensland/Northern Territory\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\tx900\par" & vbCrLf & _
                                "On ceasing " & _
                                "employment with your employer, the Software will be returned to your employer, i" & _
                                "ncluding all information you have entered into the software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\p" & _
                                "ar" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "References in this license to:\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab\tab """"\lang" & _
                                "3081 BELRELIO\lang1033 """" means\lang3081  ObsaRel Pty Ltd - ABN 98 765 4" & _
                                "32 109\par" & vbCrLf & _
                                "\lang1033\par" & vbCrLf & _
                                "\tab """"License file """" means the SoilMate License fil" & _
                                "e which is an unlock file issued to you to access the Software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab " & _
                                """""Software"""" means the \lang3081 SoilMate \lang1033 Software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab  \" & _
                                "par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\cf0\lang3081\f1\fs17 * These SoilMate User Conditions apply in situa" & _
                                "tions where BELRELIO has a separate agreement in place with a Corporate customers.\cf" & _
                                "1\lang1033\f0\fs16\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab\par" & vbCrLf & _
                                "To agree to these Conditions click """"OK"""".  If you do not accept the terms of this license click """"Cancel"""" and return t" & _
                                "his Software to \lang3081 ObsaRel Pty Ltd\lang1033  \par" & vbCrLf & _
                                "\pard\ltr" & _
                                "par\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\cf0\lang3081\f1\fs17\par" & vbCrLf & _
                                "\f2\fs24\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\f3\par" & vbCrLf & _
                                "\pard\ltr" & _
                                "par\f4\fs17\par" & vbCrLf & _
                                "}" & vbCrLf
            ' Default branch for every ID not listed above, so the box is never left without a
            ' document whatever the ID is.
            Case Else
                ' Third document. Its list of responsibilities uses \fi-709\li1069, so a line
                ' beginning with a hyphen starts at 1069 - 709 = 360 twips and any wrapped
                ' continuation aligns at 1069 twips. The definition of User uses the \ldblquote
                ' and \rdblquote control words, which the parser renders as curly quote
                ' characters. The trailing empty paragraphs switch fonts through \f1 to \f3. These
                ' must refer to entries in this document's own font table, since each of the three
                ' strings carries its own table.
                strAgreement &= "{\rtf1\fbidis\ansi\ansicpg1252\deff0\deflang3081{\fonttbl{\f0\fswiss\fprq2\fchar" & _
                                "set0 Arial;}{\f1\froman\fprq2\fcharset0 Times New Roman;}{\f2\fswiss\fprq2\fchar" & _
                                "set0 Microsoft Sans Serif;}{\f3\froman\fprq2\fcharset0 Garamond;}}" & vbCrLf & _
                                "{\colortbl ;" & _
                                "\red0\green0\blue255;}" & vbCrLf & _
                                "\viewkind4\uc1\pard\ltrpar\qc\cf1\lang1033\b\f0\fs16 SOI" & _
                                "LMATE USER CONDITIONS (LOCAL CUSTOMERS)\par" & vbCrLf & _
                                "\pard\ltrpar\b0\par" & vbCrLf & _
                                "\lang3081\b " & _
                                "ObsaRel Pty Ltd (BELRELIO) - ABN 98 765 432 109 \lang1033\b0 provides a So" & _
                                "ilMate License File (License File) to enable an individual software User to acce" & _
                                "ss SoilMate software. In accepting the License File, the User accepts the follow" & _
                                "ing Conditions:\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "You are a sole trader or employee of a company " & _
                                "to whom this software license and related services are extended.\par" & vbCrLf & _
                                "The term t" & _
                                "hat the software will operate following acceptance of this License File is for t" & _
                                "he period specified by \lang3081 BELRELIO\lang1033  on delivery of the License \lang3" & _
                                "081 File\lang1033 .\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "Only individuals authorized by your employer and " & _
                                "\lang3081 BELRELIO\lang1033  may use the Software; a License \lang3081 File\lang1033 " & _
                                " will be issued to all such persons.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "The User will not provide the Li" & _
                                "cense File to any other individual. You must retain the License File, confidenti" & _
                                "ally at all times.\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\par" & vbCrLf & _
                                "All intellectual property" & _
                                " rights in the Software and related documentation are \lang3081 vested with BELRELIO\" & _
                                "lang1033 . You may not copy, alter, modify or adapt the Software in any way incl" & _
                                "uding reverse engineering or de-compiling.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "All information in the Sof" & _
                                "tware other than that input by yourself or your employer is \lang3081 vested wit" & _
                                "h BELRELIO\lang1033  and is confidential.  You may not copy or disclose that informat" & _
                                "ion to any third party except to the extent permitted by \lang3081 BELRELIO.\lang1033" & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "You and your employer are responsible for -: \par" & vbCrLf & _
                                "\tab\par" & vbCrLf & _
                                "\pard\l" & _
                                "trpar\fi-709\li1069 - the integrity of information and data you input into datab" & _
                                "ases for use within the Software. \par" & vbCrLf & _
                                "- the integrity of reports generated by " & _
                                "the Software.\par" & vbCrLf & _
                                "- keeping the software application and reference data file up" & _
                                "dates, current. \par" & vbCrLf & _
                                "- backing up your SoilMate database as part of you or your" & _
                                " employers data security program.\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\par" & vbCrLf & _
                                "You may us" & _
                                "e this Software for the provision of advice for land in \lang3081 -:\par" & vbCrLf & _
                                "\lang1" & _
                                "033\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li1418 Tasmania/South Australia/Victoria/Australian" & _
                                " Capital Territory/New South Wales/Queensland/Northern Territory\par" & vbCrLf & _
                                "\pard\ltrp" & _
                                "ar\fi-709\li709\par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\li709\tx900\par" & vbCrLf & _
                                "On ceasing employment " & _
                                "with your employer, the Software will be returned to your employer, including al" & _
                                "l information you have entered into the software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "Re" & _
                                "ferences in this license to -:\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab\tab """"\lang" & _
                                "3081 BELRELIO\lang1033 """" means\" & _
                                "lang3081  ObsaRel Pty Ltd - ABN 98 765 432 109\par" & vbCrLf & _
                                "\lang1033\par" & vbCrLf & _
                                "\" & _
                                "tab """"License file """" means the SoilMate License file which is an unlock file i" & _
                                "ssued to you to access the Software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\tab """"Software"""" means the \lang3081 SoilMate \lang1033 Software.\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\pard\ltrpar\li709\tx900\ldblquote" & _
                                "\rdblquote User\rdblquote\rdblquote  means the individual person who uses SoilMa" & _
                                "te Software and to whom the application is licensed.  \par" & vbCrLf & _
                                "\pard\ltrpar\fi-709\" & _
                                "li709\tx900\par" & vbCrLf & _
                                "\cf0\f1\fs24\tab  \cf1\f0\fs16\tab\par" & vbCrLf & _
                                "To agree to these Condi" & _
                                "tions click """"OK"""".  If you do not accept the terms of this license click """"Canc" & _
                                "el"""" and return this Software to \lang3081 ObsaRel Pty Ltd\lang1033" & _
                                "  \par" & vbCrLf & _
                                "\pard\ltrpar\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\cf0\lang3081\f2\fs17\par" & vbCrLf & _
                                "\f3\fs24\par" & vbCrLf & _
                                "\par" & vbCrLf & _
                                "\" & _
                                "f1\par" & vbCrLf & _
                                "\cf1\lang1033\b\f0\fs16\par" & vbCrLf & _
                                "}" & vbCrLf
        End Select

        ' Assigning to Rtf makes the control parse the whole string and replace its contents. If
        ' the string is not valid RTF, the setter raises an exception rather than showing the
        ' text. Doing the assignment once after the Select keeps the parsing to a single pass.
        Me.rtbAgreement.Rtf = strAgreement
    End Sub

    ''' <summary>
    ''' Both radio handlers compute OK's state from rbtAccept.Checked, not from the sender.
    ''' Whichever of the two events fires, and in whatever order, OK ends up enabled exactly when
    ''' Accept is checked. A change to either button, including the Decline selection made in Load,
    ''' re-evaluates that one expression.
    ''' </summary>
    Private Sub rbtDecline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtDecline.CheckedChanged
        ' Evaluated whenever Decline changes in either direction, whether it becomes checked or
        ' unchecked.
        Me.cmdOK.Enabled = Me.rbtAccept.Checked
    End Sub

    ''' <summary>
    ''' Covers changes to Accept itself. Together with Decline's handler, OK cannot become enabled
    ''' until the user actively selects Accept, which the Load handler never does.
    ''' </summary>
    Private Sub rbtAccept_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtAccept.CheckedChanged
        Me.cmdOK.Enabled = Me.rbtAccept.Checked
    End Sub
End Class
