' Declares the fields of a Windows Forms window built around one TabControl with six pages,
' holding text boxes, combo boxes, a numeric up-down, two buttons, a save-file dialog, twelve
' group boxes and many labels. Every control field is Friend WithEvents, so handlers in this class
' can bind to them with Handles clauses, and other code in the same assembly can read or set their
' values directly. Almost every entry, including dates, amounts and per-round dates, is a plain
' TextBox, so its value arrives as a String and needs converting before any numeric or date use.
' Besides the controls, the class keeps two private change flags, a Friend flag, a ZFormTournoi
' reference and a field typed from the NORLAREL.Papi library. No field here has an initializer, so
' each control reference starts as Nothing and each Boolean starts as False until something
' assigns it.
Imports NORLAREL.Basic


Partial Public Class ZFormTournoiCreer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the window's non-control components so they can be disposed together with the form;
    ''' like the other reference fields it is Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The container for the six TabPage fields declared next; a page is shown as a tab only once
    ''' it has been added to this control's TabPages collection, and declaring the field alone
    ''' places nothing on screen.
    ''' </summary>
    Friend WithEvents TabTournoi As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The six pages split the settings into general details, schedule, prizes, rating-based
    ''' prizes, age-based prizes and standings, going by their names; moving a control between pages
    ''' changes only its Parent, not the field it is reached through.
    ''' </summary>
    Friend WithEvents TabGeneralites As System.Windows.Forms.TabPage
    Friend WithEvents TabHoraires As System.Windows.Forms.TabPage
    Friend WithEvents TabPrix As System.Windows.Forms.TabPage
    Friend WithEvents TabPrixElo As System.Windows.Forms.TabPage
    Friend WithEvents TabPrixAge As System.Windows.Forms.TabPage
    Friend WithEvents TabClassement As System.Windows.Forms.TabPage
    ''' <summary>
    ''' LbNom and LbType are the only labels with descriptive names; the rest are numbered Label1
    ''' through Label167, so finding a given caption means looking at where each numbered label is
    ''' placed.
    ''' </summary>
    Friend WithEvents LbNom As System.Windows.Forms.Label
    Friend WithEvents LbType As System.Windows.Forms.Label
    ''' <summary>
    ''' Declaration order has no effect on layout or behaviour: Label1 is declared after Label4
    ''' here, and position on screen comes from each control's Location and Parent, not from this
    ''' list.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Twelve group boxes, GroupBox1 to GroupBox12, frame related controls; a control inside a
    ''' group box has that box as its Parent, so its Location counts from the box's corner, not the
    ''' form's.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Numbered labels carry static captions; being WithEvents costs nothing when no handler uses
    ''' them, and reassigning one of these fields would move any Handles-bound handler to the new
    ''' instance automatically.
    ''' </summary>
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the field is WithEvents, a Click handler declared with Handles CmdSave.Click is
    ''' attached to whatever Button the field holds; if the field is set to another Button, VB
    ''' detaches the handler from the old one and attaches it to the new.
    ''' </summary>
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    ''' <summary>
    ''' The second command button; if it is the form's CancelButton, pressing Escape triggers it as
    ''' well as a mouse click.
    ''' </summary>
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Label167 is declared among the input controls rather than with the other labels, which again
    ''' has no effect on where it appears.
    ''' </summary>
    Friend WithEvents Label167 As System.Windows.Forms.Label
    ''' <summary>
    ''' The name entry is free text, so an empty or whitespace-only Text is possible unless
    ''' something checks it before the value is used.
    ''' </summary>
    Friend WithEvents TextNom As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Unless DropDownStyle is set to DropDownList, the default DropDown style lets the user type
    ''' text that is not in Items; in that case SelectedIndex is -1 while Text still holds the typed
    ''' value.
    ''' </summary>
    Friend WithEvents ComboTournoiType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPairingType As System.Windows.Forms.ComboBox
    Friend WithEvents TextLieu As System.Windows.Forms.TextBox
    Friend WithEvents TextArbitre As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Start and end dates are plain TextBox fields, not date pickers, so nothing in the control
    ''' stops entries such as an empty string or an impossible day; any conversion to Date has to
    ''' handle text that does not parse.
    ''' </summary>
    Friend WithEvents TextDateDebut As System.Windows.Forms.TextBox
    Friend WithEvents TextDateFin As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Three combo boxes share one naming pattern, numbered 1 to 3; since they are separate fields,
    ''' code that treats them alike has to name each one, as there is no array over them.
    ''' </summary>
    Friend WithEvents ComboDep1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboDep2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboDep3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFormatSaisie As System.Windows.Forms.ComboBox
    Friend WithEvents ComboEloType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboProtection As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal held within Minimum and Maximum, so reading a count needs
    ''' an integer conversion; with the library's default Maximum of 100, a typed 150 ends up as 100
    ''' once the control validates.
    ''' </summary>
    Friend WithEvents UpDownNbrRondes As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Version, user and homologation values are kept as strings in text boxes; an empty Text is a
    ''' valid state for each of them.
    ''' </summary>
    Friend WithEvents TextVersion As System.Windows.Forms.TextBox
    Friend WithEvents TextUser As System.Windows.Forms.TextBox
    Friend WithEvents TextHomologation As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The total prize amount is entered as text, separate from the individual prize boxes, and no
    ''' declaration ties it to their sum.
    ''' </summary>
    Friend WithEvents TextPrixTotal As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Club, league, French and women's prize boxes each come in three ranks, 01 to 03, with the
    ''' two-digit suffix giving the rank; each is a String field until converted.
    ''' </summary>
    Friend WithEvents TextPrixClub03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixClub02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixClub01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixLigue03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixLigue02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixLigue01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFrancais03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFrancais02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFrancais01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFeminin03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFeminin02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixFeminin01 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' General prize boxes run from TextPrixGeneral01 to TextPrixGeneral20, twenty fields in all,
    ''' declared here from 20 downward with 01 to 09 further on.
    ''' </summary>
    Friend WithEvents TextPrixGeneral20 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral19 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral18 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral17 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral16 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral15 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral14 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral13 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextPrixGeneral10 is declared before 12 and 11; order is irrelevant, but the zero-padded
    ''' suffix lets name-sorted lists keep rank order, e.g. TextPrixGeneral09 sorts before
    ''' TextPrixGeneral10.
    ''' </summary>
    Friend WithEvents TextPrixGeneral10 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral12 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Three prize boxes for the category whose suffix is EloNC, ranks 01 to 03, follow the same
    ''' three-rank pattern as the club and league boxes.
    ''' </summary>
    Friend WithEvents TextPrixEloNC03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixEloNC02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixEloNC01 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Registration amounts and the surcharge date are all text boxes, so the surcharge date, like
    ''' the tournament dates, is a string with no format enforced by the control.
    ''' </summary>
    Friend WithEvents TextInscriptionDateMajoration As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionTitre As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionJeune As System.Windows.Forms.TextBox
    Friend WithEvents TextInscriptionDefaut As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Age-category prizes use seven categories, Poussin, Pupille, Benjamin, Minime, Cadet, Junior
    ''' and Veteran, each with ranks 01 to 03, giving twenty-one boxes declared in mixed order.
    ''' </summary>
    Friend WithEvents TextPrixPoussin03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixPupille03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixBenjamin03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixMinime03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixCadet03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixJunior03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixVeteran03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixPoussin02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixPupille02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixBenjamin02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixMinime02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixCadet02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixPoussin01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixPupille01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixBenjamin01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixMinime01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixCadet01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixJunior02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixJunior01 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixVeteran02 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixVeteran01 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Round-date boxes run from TextDateRd01 to TextDateRd24, twenty-four fields declared in a
    ''' scrambled order; the two-digit suffix means "Rd09" sorts before "Rd10" when names are
    ''' compared as text.
    ''' </summary>
    Friend WithEvents TextDateRd24 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd23 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd22 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd12 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd11 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd10 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd21 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd20 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd19 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd18 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd17 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd16 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd15 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd14 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd13 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The league and club method combos sit apart from the ComboPrixLigue and ComboPrixClub boxes
    ''' further down; all four are independent fields with no link declared between them.
    ''' </summary>
    Friend WithEvents ComboLigueMethode As System.Windows.Forms.ComboBox
    Friend WithEvents ComboClubMethode As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A SaveFileDialog shows only when ShowDialog is called; the chosen path is read from
    ''' FileName, and it is meaningful only when ShowDialog returned DialogResult.OK.
    ''' </summary>
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Three text boxes whose names tie them to an FTP destination, a file name, a directory and a
    ''' password, each held as a plain String in its Text property.
    ''' </summary>
    Friend WithEvents FTPFileName As System.Windows.Forms.TextBox
    Friend WithEvents FTPDirectory As System.Windows.Forms.TextBox
    Friend WithEvents FTPPassword As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The rest of the round-date boxes, 09 down to 01, complete the set of twenty-four started
    ''' above.
    ''' </summary>
    Friend WithEvents TextDateRd09 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd08 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd07 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd06 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd05 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd04 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd03 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd02 As System.Windows.Forms.TextBox
    Friend WithEvents TextDateRd01 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Combos for prize cumulation, club and league choices; as with the other combos,
    ''' SelectedIndex is -1 when nothing from Items is selected.
    ''' </summary>
    Friend WithEvents ComboPrixCumul As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPrixClub As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPrixLigue As System.Windows.Forms.ComboBox
    Friend WithEvents TextPrixGeneral09 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral08 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral07 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral06 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral05 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral04 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral03 As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixGeneral02 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextPrixGeneral01 is declared after this combo, away from the other general prize boxes,
    ''' which changes nothing at run time.
    ''' </summary>
    Friend WithEvents ComboPrixPartage As System.Windows.Forms.ComboBox
    Friend WithEvents TextPrixGeneral01 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cumulation choice for rating-based prizes, separate from ComboPrixCumul; the two can hold
    ''' different selections.
    ''' </summary>
    Friend WithEvents ComboPrixEloCumul As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Rating-bracket ceilings exist as fields for brackets 5 to 10, with no zero padding in the
    ''' names, so when names are sorted as text "TextPrixElo10Maxi" comes before "TextPrixElo5Maxi".
    ''' </summary>
    Friend WithEvents TextPrixElo10Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo9Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo8Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo7Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo6Maxi As System.Windows.Forms.TextBox
    Friend WithEvents TextPrixElo5Maxi As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Private flag that starts False, as every Boolean field does without an initializer; only
    ''' code inside this class can read or set it.
    ''' </summary>
    Private HasChanged As Boolean
    ''' <summary>
    ''' A second private flag, also False on creation and independent of HasChanged; setting one
    ''' does not change the other.
    ''' </summary>
    Private MustSave As Boolean
    ''' <summary>
    ''' Friend, so another form in the assembly can set it before showing this one; it is False
    ''' unless assigned.
    ''' </summary>
    Friend Nouveau As Boolean
    ''' <summary>
    ''' A Friend reference to a ZFormTournoi instance, Nothing until assigned, so any member access
    ''' through it before assignment throws NullReferenceException.
    ''' </summary>
    Friend Trn As ZFormTournoi
    Dim T As NORLAREL.Papi.TournoiPapiClass
End Class
