' Prints a chart of acreage figures as a PrintDocument. Each entry in a supplied list gets one
' page while totalPages stays at 1, and each page shows a tree of boxed acre totals under a fixed
' title block and header. The layout is held in fields: fixed label strings with their rectangles,
' box rectangles and connector line end points, all at hard-coded page coordinates, plus text
' fields that hold the current entry's values. BeginPrint maps the chosen start page to an entry
' and page. Before each page, QueryPageSettings loads the entry into the text fields through
' LoadReportInfo, and OnPrintPage draws it through _PrintGraphics and then advances
' currentDocument and currentPage. The report type given to the constructor decides which header
' labels and fields LoadReportInfo fills or blanks.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Derives from PrintDocument, so printing is driven by Print(): BeginPrint runs once per job, then
''' for each page QueryPageSettings runs followed by OnPrintPage, until OnPrintPage leaves
''' HasMorePages false.
''' </summary>
Public Class CFAReportChart
	Inherits PrintDocument

	''' <summary>
	''' One-based page number within the entry being printed. _PrintGraphics draws only when this is
	''' 1, so any other value produces a blank page.
	''' </summary>
	Private currentPage As Integer = 1
	''' <summary>
	''' Pages per entry, used in every overall page number calculation as (currentDocument - 1) *
	''' totalPages + currentPage. Nothing in this class changes it from 1, so each entry maps to
	''' exactly one overall page.
	''' </summary>
	Private totalPages As Integer = 1

	'Graphics components
	Private brush1 As New SolidBrush(Color.Black)
	''' <summary>
	''' brush1 and this 1-unit pen are shared by every text and outline draw call; like the fonts
	''' and string formats below, they live as long as the document and are released only in
	''' DisposeGraphics.
	''' </summary>
	Private stroke1 As New Pen(Color.Black, 1)
	''' <summary>
	''' font3 draws every fixed caption on the chart and in the header block, font6 the type and
	''' area titles, and font8 every data value; changing one of them resizes that whole group of
	''' text at once.
	''' </summary>
	Private font3 As New Font("Times New Roman", 9.6F, FontStyle.Regular, GraphicsUnit.Point, CType(1, [Byte]))
	Private font6 As New Font("Times New Roman", 13.44F, FontStyle.Italic, GraphicsUnit.Point, CType(1, [Byte]))
	Private font8 As New Font("Arial", 8.64F, FontStyle.Regular, GraphicsUnit.Point, CType(1, [Byte]))
	''' <summary>
	''' The three string formats differ only in the horizontal alignment InitializeGraphics gives
	''' them: stringformat1 centers, stringformat2 aligns left and stringformat3 aligns right within
	''' each target rectangle.
	''' </summary>
	Private stringformat1 As New StringFormat(StringFormat.GenericTypographic)
	Private stringformat2 As New StringFormat(StringFormat.GenericTypographic)
	Private stringformat3 As New StringFormat(StringFormat.GenericTypographic)

	''' <summary>
	''' Coordinates here are in the print Graphics' page units, which by default are hundredths of
	''' an inch, so this title starts one inch from the left. Most full-width rectangles share left
	''' 100 and width 650, forming a band from 100 to 750.
	''' </summary>
	Protected m_TitleLabel As String = "Catalog of Forest Acres"
	Private m_TitleLabelRect As New RectangleF(100.0F, 50.0F, 650.0F, 25.0F)
	''' <summary>
	''' Owned by this instance and released in DisposeGraphics, as are the other per-label fonts.
	''' </summary>
	Private m_TitleLabelFont As New Font("Times New Roman", 13.44F, FontStyle.Bold, GraphicsUnit.Point, CType(1, Byte))

	''' <summary>
	''' Placed directly under the title: the title rectangle ends at 50 + 25 = 75, where this one
	''' begins.
	''' </summary>
	Protected m_SubTitleLabel As String = "Acres by Land Class"
	Private m_SubTitleLabelRect As New RectangleF(100.0F, 75.0F, 650.0F, 20.0F)
	Private m_SubTitleLabelFont As New Font("Times New Roman", 11.52F, FontStyle.Bold, GraphicsUnit.Point, CType(1, Byte))

	''' <summary>
	''' Drawn left-aligned and wrapped inside a 650 by 50 rectangle near the bottom of the page,
	''' below every chart element.
	''' </summary>
	Protected m_NoticeLabel As String = "The above information has been derived from the current data contained in the National Indian Forestry Database. NOTE: all trust lands are to be stratified in this manner and in accordance with the definitions in the HANDBOOK ON FOREST MANAGEMENT INVENTORIES AND USE OF DATA IN MANAGEMENT PLANNING, 1983."
	Private m_NoticeLabelRect As New RectangleF(100.0F, 950.0F, 650.0F, 50.0F)

	''' <summary>
	''' Starts with the note text, but LoadReportInfo overwrites it for each entry: it is blanked
	''' for regional listings and set or blanked per entry for regional summaries, so the initial
	''' value only shows for other report types.
	''' </summary>
	Protected m_AllForestNoteLabel As String = "Note: This page contains BOTH Trust and Non-Trust Reservation Acreage"
	Private m_AllForestNoteLabelRect As New RectangleF(100.0F, 900.0F, 650.0F, 25.0F)
	''' <summary>
	''' Only used for the note above; released in DisposeGraphics.
	''' </summary>
	Private m_AllForestNoteLabelFont As New Font("Times New Roman", 11.52F, FontStyle.Regular, GraphicsUnit.Point, CType(1, Byte))

	''' <summary>
	''' Drawn right-aligned so the caption ends at x = 695, just left of the revision year value
	''' rectangle that starts at 700. LoadReportInfo blanks it for regional summaries.
	''' </summary>
	Protected m_RevisionYearLabel As String = "Year Data Last Revised:"
	Private m_RevisionYearLabelRect As New RectangleF(520.0F, 850.0F, 175.0F, 15.0F)
	''' <summary>
	''' Each box caption sits just below its box: the Forest Acres box starts at y 541 and is 18
	''' high, so its caption starts at 559.
	''' </summary>
	Protected m_ForestAcresLabel As String = "Forest Acres"
	Private m_ForestAcresLabelRect As New RectangleF(100.0F, 559.0F, 75.0F, 15.0F)
	''' <summary>
	''' Caption under the box at (230, 395); 395 + 18 = 413, so the caption at 414 leaves a one-unit
	''' gap.
	''' </summary>
	Protected m_UnrvAcresLabel As String = "Unreserved"
	Private m_UnrvAcresLabelRect As New RectangleF(230.0F, 414.0F, 75.0F, 15.0F)
	''' <summary>
	''' Caption under the box at (230, 694), placed like the Unreserved caption.
	''' </summary>
	Protected m_ResvAcresLabel As String = "Reserved"
	Private m_ResvAcresLabelRect As New RectangleF(230.0F, 713.0F, 75.0F, 15.0F)
	''' <summary>
	''' Captions for the third column are 70 wide starting at x 354, three units wider on each side
	''' than the 63-wide boxes at x 357, so centered text lines up with the box centers.
	''' </summary>
	Protected m_UnrvAccs_AcresLabel As String = "Accessible"
	Private m_UnrvAccs_AcresLabelRect As New RectangleF(354.0F, 341.0F, 70.0F, 15.0F)
	Protected m_UnrvInac_AcresLabel As String = "Inaccessible"
	Private m_UnrvInac_AcresLabelRect As New RectangleF(354.0F, 490.0F, 70.0F, 15.0F)
	Protected m_ResvAccs_AcresLabel As String = "Accessible"
	Private m_ResvAccs_AcresLabelRect As New RectangleF(354.0F, 638.0F, 70.0F, 15.0F)
	Protected m_ResvInac_AcresLabel As String = "Inaccessible"
	Private m_ResvInac_AcresLabelRect As New RectangleF(354.0F, 790.0F, 70.0F, 15.0F)
	''' <summary>
	''' Fourth-column captions start at x 474 and are 65 wide, one unit wider on each side than the
	''' boxes at x 475 that they sit beneath.
	''' </summary>
	Protected m_UnrvAccsTimb_AcresLabel As String = "Timberland"
	Private m_UnrvAccsTimb_AcresLabelRect As New RectangleF(474.0F, 299.0F, 65.0F, 15.0F)
	Protected m_UnrvAccsWood_AcresLabel As String = "Woodland"
	Private m_UnrvAccsWood_AcresLabelRect As New RectangleF(474.0F, 375.0F, 65.0F, 15.0F)
	Protected m_UnrvInacTimb_AcresLabel As String = "Timberland"
	Private m_UnrvInacTimb_AcresLabelRect As New RectangleF(474.0F, 448.0F, 65.0F, 15.0F)
	Protected m_UnrvInacWood_AcresLabel As String = "Woodland"
	Private m_UnrvInacWood_AcresLabelRect As New RectangleF(474.0F, 524.0F, 65.0F, 15.0F)
	Protected m_ResvAccsTimb_AcresLabel As String = "Timberland"
	Private m_ResvAccsTimb_AcresLabelRect As New RectangleF(474.0F, 596.0F, 65.0F, 15.0F)
	Protected m_ResvAccsWood_AcresLabel As String = "Woodland"
	Private m_ResvAccsWood_AcresLabelRect As New RectangleF(474.0F, 674.0F, 65.0F, 15.0F)
	Protected m_ResvInacTimb_AcresLabel As String = "Timberland"
	Private m_ResvInacTimb_AcresLabelRect As New RectangleF(474.0F, 748.0F, 65.0F, 15.0F)
	Protected m_ResvInacWood_AcresLabel As String = "Woodland"
	Private m_ResvInacWood_AcresLabelRect As New RectangleF(474.0F, 824.0F, 65.0F, 15.0F)
	''' <summary>
	''' The leaf captions are not placed under their boxes. They start at x 656, six units past the
	''' right edge of the leaf boxes (587 + 63 = 650), and are drawn left-aligned on the same row as
	''' the box.
	''' </summary>
	Protected m_UnrvAccsTimbComm_AcresLabel As String = "Commercial"
	Private m_UnrvAccsTimbComm_AcresLabelRect As New RectangleF(656.0F, 267.0F, 94.0F, 15.0F)
	Protected m_UnrvAccsTimbNcom_AcresLabel As String = "Non-commercial"
	Private m_UnrvAccsTimbNcom_AcresLabelRect As New RectangleF(656.0F, 292.0F, 94.0F, 15.0F)
	Protected m_UnrvAccsWoodComm_AcresLabel As String = "Commercial"
	Private m_UnrvAccsWoodComm_AcresLabelRect As New RectangleF(656.0F, 342.0F, 94.0F, 15.0F)
	Protected m_UnrvAccsWoodNcom_AcresLabel As String = "Non-commercial"
	Private m_UnrvAccsWoodNcom_AcresLabelRect As New RectangleF(656.0F, 367.0F, 94.0F, 15.0F)
	Protected m_UnrvInacTimbProd_AcresLabel As String = "Productive"
	Private m_UnrvInacTimbProd_AcresLabelRect As New RectangleF(656.0F, 417.0F, 94.0F, 15.0F)
	Protected m_UnrvInacTimbUnpr_AcresLabel As String = "Unproductive"
	Private m_UnrvInacTimbUnpr_AcresLabelRect As New RectangleF(656.0F, 442.0F, 94.0F, 15.0F)
	Protected m_UnrvInacWoodProd_AcresLabel As String = "Productive"
	Private m_UnrvInacWoodProd_AcresLabelRect As New RectangleF(656.0F, 492.0F, 94.0F, 15.0F)
	Protected m_UnrvInacWoodUnpr_AcresLabel As String = "Unproductive"
	Private m_UnrvInacWoodUnpr_AcresLabelRect As New RectangleF(656.0F, 517.0F, 94.0F, 15.0F)
	Protected m_ResvAccsTimbProd_AcresLabel As String = "Productive"
	Private m_ResvAccsTimbProd_AcresLabelRect As New RectangleF(656.0F, 567.0F, 94.0F, 15.0F)
	Protected m_ResvAccsTimbUnpr_AcresLabel As String = "Unproductive"
	Private m_ResvAccsTimbUnpr_AcresLabelRect As New RectangleF(656.0F, 592.0F, 94.0F, 15.0F)
	Protected m_ResvAccsWoodProd_AcresLabel As String = "Productive"
	Private m_ResvAccsWoodProd_AcresLabelRect As New RectangleF(656.0F, 642.0F, 94.0F, 15.0F)
	Protected m_ResvAccsWoodUnpr_AcresLabel As String = "Unproductive"
	Private m_ResvAccsWoodUnpr_AcresLabelRect As New RectangleF(656.0F, 667.0F, 94.0F, 15.0F)
	Protected m_ResvInacTimbProd_AcresLabel As String = "Productive"
	Private m_ResvInacTimbProd_AcresLabelRect As New RectangleF(656.0F, 717.0F, 94.0F, 15.0F)
	Protected m_ResvInacTimbUnpr_AcresLabel As String = "Unproductive"
	Private m_ResvInacTimbUnpr_AcresLabelRect As New RectangleF(656.0F, 742.0F, 94.0F, 15.0F)
	Protected m_ResvInacWoodProd_AcresLabel As String = "Productive"
	Private m_ResvInacWoodProd_AcresLabelRect As New RectangleF(656.0F, 792.0F, 94.0F, 15.0F)
	Protected m_ResvInacCWoodUnpr_AcresLabel As String = "Unproductive"
	Private m_ResvInacCWoodUnpr_AcresLabelRect As New RectangleF(656.0F, 817.0F, 94.0F, 15.0F)

	''' <summary>
	''' Leaf boxes come in pairs 25 units apart, with a new pair every 75 units down the page. Each
	''' box has a value rectangle inset 2 units left and 3 units top that holds the printed number.
	''' </summary>
	Protected m_UnrvAccsTimbComm_AcresRectangle As New Rectangle(587, 266, 63, 18)
	Protected m_UnrvAccsTimbNcom_AcresRectangle As New Rectangle(587, 291, 63, 18)
	Protected m_UnrvAccsWoodComm_AcresRectangle As New Rectangle(587, 341, 63, 18)
	Protected m_UnrvAccsWoodNcom_AcresRectangle As New Rectangle(587, 366, 63, 18)
	Protected m_UnrvInacTimbProd_AcresRectangle As New Rectangle(587, 416, 63, 18)
	Protected m_UnrvInacTimbUnpr_AcresRectangle As New Rectangle(587, 441, 63, 18)
	Protected m_UnrvInacWoodProd_AcresRectangle As New Rectangle(587, 491, 63, 18)
	Protected m_UnrvInacWoodUnpr_AcresRectangle As New Rectangle(587, 516, 63, 18)
	Protected m_ResvAccsTimbProd_AcresRectangle As New Rectangle(587, 566, 63, 18)
	Protected m_ResvAccsTimbUnpr_AcresRectangle As New Rectangle(587, 591, 63, 18)
	Protected m_ResvAccsWoodProd_AcresRectangle As New Rectangle(587, 641, 63, 18)
	Protected m_ResvAccsWoodUnpr_AcresRectangle As New Rectangle(587, 666, 63, 18)
	Protected m_ResvInacTimbProd_AcresRectangle As New Rectangle(587, 716, 63, 18)
	Protected m_ResvInacTimbUnpr_AcresRectangle As New Rectangle(587, 741, 63, 18)
	Protected m_ResvInacWoodProd_AcresRectangle As New Rectangle(587, 791, 63, 18)
	''' <summary>
	''' m_Rect19 is the last leaf box, at the same x as the others and 25 units below the box at
	''' 791; its value is drawn in m_ResvInacCWoodUnpr_AcresFieldRect.
	''' </summary>
	Protected m_Rect19 As New Rectangle(587, 816, 63, 18)
	''' <summary>
	''' Fourth-column boxes; their right edge at 475 + 63 = 538 is where the stub lines leading to
	''' the leaf pairs begin.
	''' </summary>
	Protected m_UnrvAccsTimb_AcresRectangle As New Rectangle(475, 280, 63, 18)
	Protected m_UnrvAccsWood_AcresRectangle As New Rectangle(475, 356, 63, 18)
	Protected m_UnrvInacTimb_AcresRectangle As New Rectangle(475, 429, 63, 18)
	Protected m_UnrvInacWood_AcresRectangle As New Rectangle(475, 505, 63, 18)
	Protected m_ResvAccsTimb_AcresRectangle As New Rectangle(475, 577, 63, 18)
	Protected m_ResvAccsWood_AcresRectangle As New Rectangle(475, 655, 63, 18)
	Protected m_ResvInacTimb_AcresRectangle As New Rectangle(475, 729, 63, 18)
	Protected m_ResvInacWood_AcresRectangle As New Rectangle(475, 805, 63, 18)
	''' <summary>
	''' Third-column boxes; their right edge at 357 + 63 = 420 is where the stubs leading to the
	''' fourth column begin.
	''' </summary>
	Protected m_UnrvAccs_AcresRectangle As New Rectangle(357, 322, 63, 18)
	Protected m_UnrvInac_AcresRectangle As New Rectangle(357, 471, 63, 18)
	Protected m_ResvAccs_AcresRectangle As New Rectangle(357, 619, 63, 18)
	Protected m_ResvInac_AcresRectangle As New Rectangle(357, 771, 63, 18)
	''' <summary>
	''' The two second-level boxes are 75 wide, ending at 305, which is where the stubs toward the
	''' third column begin.
	''' </summary>
	Protected m_UnrvAcresRectangle As New Rectangle(230, 395, 75, 18)
	Protected m_ResvAcresRectangle As New Rectangle(230, 694, 75, 18)
	''' <summary>
	''' Root box of the tree; its right edge at 175 starts the root stub line.
	''' </summary>
	Protected m_ForestAcresRectangle As New Rectangle(100, 541, 75, 18)

	''' <summary>
	''' Each branch of the tree is drawn as four segments: a stub from the parent's right edge to a
	''' vertical spine, the spine itself, and two stubs from the spine to the children's left edges.
	''' For the first leaf pair, Line4 runs from 538 to 562 at y 289, the middle of the box at 280.
	''' Line3 is the spine at x 562 from 275 to 300. Line1 and Line2 run from 587 back to 562 at 275
	''' and 300, the middles of the boxes at 266 and 291. Moving any box means moving its lines by
	''' hand.
	''' </summary>
	Protected m_Line1PointStart As PointF = New PointF(587, 275)
	Protected m_Line1PointEnd As PointF = New PointF(562, 275)
	Protected m_Line2PointStart As PointF = New PointF(587, 300)
	Protected m_Line2PointEnd As PointF = New PointF(562, 300)
	Protected m_Line3PointStart As PointF = New PointF(562, 275)
	Protected m_Line3PointEnd As PointF = New PointF(562, 300)
	Protected m_Line4PointStart As PointF = New PointF(538, 289)
	Protected m_Line4PointEnd As PointF = New PointF(562, 289)
	Protected m_Line5PointStart As PointF = New PointF(587, 351)
	Protected m_Line5PointEnd As PointF = New PointF(562, 351)
	Protected m_Line6PointStart As PointF = New PointF(587, 376)
	Protected m_Line6PointEnd As PointF = New PointF(562, 376)
	Protected m_Line7PointStart As PointF = New PointF(562, 351)
	Protected m_Line7PointEnd As PointF = New PointF(562, 376)
	Protected m_Line8PointStart As PointF = New PointF(538, 364)
	Protected m_Line8PointEnd As PointF = New PointF(562, 364)
	Protected m_Line13PointStart As PointF = New PointF(587, 425)
	Protected m_Line13PointEnd As PointF = New PointF(562, 425)
	Protected m_Line14PointStart As PointF = New PointF(587, 450)
	Protected m_Line14PointEnd As PointF = New PointF(562, 450)
	Protected m_Line15PointStart As PointF = New PointF(562, 425)
	Protected m_Line15PointEnd As PointF = New PointF(562, 450)
	Protected m_Line16PointStart As PointF = New PointF(538, 439)
	Protected m_Line16PointEnd As PointF = New PointF(562, 439)
	Protected m_Line17PointStart As PointF = New PointF(587, 500)
	Protected m_Line17PointEnd As PointF = New PointF(562, 500)
	Protected m_Line18PointStart As PointF = New PointF(587, 525)
	Protected m_Line18PointEnd As PointF = New PointF(562, 525)
	Protected m_Line19PointStart As PointF = New PointF(562, 500)
	Protected m_Line19PointEnd As PointF = New PointF(562, 525)
	Protected m_Line20PointStart As PointF = New PointF(538, 514)
	Protected m_Line20PointEnd As PointF = New PointF(562, 514)
	Protected m_Line21PointStart As PointF = New PointF(587, 574)
	Protected m_Line21PointEnd As PointF = New PointF(562, 574)
	Protected m_Line22PointStart As PointF = New PointF(587, 599)
	Protected m_Line22PointEnd As PointF = New PointF(562, 599)
	Protected m_Line23PointStart As PointF = New PointF(562, 574)
	Protected m_Line23PointEnd As PointF = New PointF(562, 599)
	Protected m_Line24PointStart As PointF = New PointF(538, 588)
	Protected m_Line24PointEnd As PointF = New PointF(562, 588)
	Protected m_Line25PointStart As PointF = New PointF(587, 651)
	Protected m_Line25PointEnd As PointF = New PointF(562, 651)
	Protected m_Line26PointStart As PointF = New PointF(587, 676)
	Protected m_Line26PointEnd As PointF = New PointF(562, 676)
	Protected m_Line27PointStart As PointF = New PointF(562, 651)
	Protected m_Line27PointEnd As PointF = New PointF(562, 676)
	Protected m_Line28PointStart As PointF = New PointF(538, 664)
	Protected m_Line28PointEnd As PointF = New PointF(562, 664)
	Protected m_Line33PointStart As PointF = New PointF(587, 725)
	Protected m_Line33PointEnd As PointF = New PointF(562, 725)
	Protected m_Line34PointStart As PointF = New PointF(587, 750)
	Protected m_Line34PointEnd As PointF = New PointF(562, 750)
	Protected m_Line35PointStart As PointF = New PointF(562, 725)
	Protected m_Line35PointEnd As PointF = New PointF(562, 750)
	Protected m_Line36PointStart As PointF = New PointF(538, 739)
	Protected m_Line36PointEnd As PointF = New PointF(562, 739)
	Protected m_Line37PointStart As PointF = New PointF(587, 800)
	Protected m_Line37PointEnd As PointF = New PointF(562, 800)
	Protected m_Line38PointStart As PointF = New PointF(587, 825)
	Protected m_Line38PointEnd As PointF = New PointF(562, 825)
	Protected m_Line39PointStart As PointF = New PointF(562, 800)
	Protected m_Line39PointEnd As PointF = New PointF(562, 825)
	Protected m_Line40PointStart As PointF = New PointF(538, 814)
	Protected m_Line40PointEnd As PointF = New PointF(562, 814)
	''' <summary>
	''' Branches from the third column to the fourth follow the same pattern with a spine at x 449.
	''' For example, Line54 runs from 420 to 449 at y 331, Line53 runs down from 289 to 366, and
	''' Line50 and Line51 reach the boxes at x 475.
	''' </summary>
	Protected m_Line50PointStart As PointF = New PointF(475, 289)
	Protected m_Line50PointEnd As PointF = New PointF(449, 289)
	Protected m_Line51PointStart As PointF = New PointF(475, 366)
	Protected m_Line51PointEnd As PointF = New PointF(449, 366)
	Protected m_Line53PointStart As PointF = New PointF(449, 289)
	Protected m_Line53PointEnd As PointF = New PointF(449, 366)
	Protected m_Line54PointStart As PointF = New PointF(420, 331)
	Protected m_Line54PointEnd As PointF = New PointF(449, 331)
	Protected m_Line55PointStart As PointF = New PointF(475, 438)
	Protected m_Line55PointEnd As PointF = New PointF(449, 438)
	Protected m_Line56PointStart As PointF = New PointF(475, 515)
	Protected m_Line56PointEnd As PointF = New PointF(449, 515)
	Protected m_Line57PointStart As PointF = New PointF(449, 438)
	Protected m_Line57PointEnd As PointF = New PointF(449, 515)
	Protected m_Line58PointStart As PointF = New PointF(420, 480)
	Protected m_Line58PointEnd As PointF = New PointF(449, 480)
	Protected m_Line59PointStart As PointF = New PointF(475, 586)
	Protected m_Line59PointEnd As PointF = New PointF(449, 586)
	Protected m_Line60PointStart As PointF = New PointF(475, 663)
	Protected m_Line60PointEnd As PointF = New PointF(449, 663)
	Protected m_Line61PointStart As PointF = New PointF(449, 586)
	Protected m_Line61PointEnd As PointF = New PointF(449, 663)
	Protected m_Line62PointStart As PointF = New PointF(420, 628)
	Protected m_Line62PointEnd As PointF = New PointF(449, 628)
	Protected m_Line63PointStart As PointF = New PointF(475, 738)
	Protected m_Line63PointEnd As PointF = New PointF(449, 738)
	Protected m_Line64PointStart As PointF = New PointF(475, 815)
	Protected m_Line64PointEnd As PointF = New PointF(449, 815)
	Protected m_Line65PointStart As PointF = New PointF(449, 738)
	Protected m_Line65PointEnd As PointF = New PointF(449, 815)
	Protected m_Line66PointStart As PointF = New PointF(420, 780)
	Protected m_Line66PointEnd As PointF = New PointF(449, 780)
	''' <summary>
	''' Branches from the second level to the third use a spine at x 331. Line71 starts at the
	''' Unreserved box edge, 305, at y 404 (395 + 9), and Line67 and Line68 reach the boxes at x 357
	''' near y 330 and 480.
	''' </summary>
	Protected m_Line67PointStart As PointF = New PointF(357, 330)
	Protected m_Line67PointEnd As PointF = New PointF(331, 330)
	Protected m_Line68PointStart As PointF = New PointF(357, 480)
	Protected m_Line68PointEnd As PointF = New PointF(331, 480)
	Protected m_Line70PointStart As PointF = New PointF(331, 330)
	Protected m_Line70PointEnd As PointF = New PointF(331, 480)
	Protected m_Line71PointStart As PointF = New PointF(305, 404)
	Protected m_Line71PointEnd As PointF = New PointF(331, 404)
	Protected m_Line72PointStart As PointF = New PointF(357, 629)
	Protected m_Line72PointEnd As PointF = New PointF(331, 629)
	Protected m_Line73PointStart As PointF = New PointF(357, 779)
	Protected m_Line73PointEnd As PointF = New PointF(331, 779)
	Protected m_Line74PointStart As PointF = New PointF(331, 629)
	Protected m_Line74PointEnd As PointF = New PointF(331, 779)
	Protected m_Line75PointStart As PointF = New PointF(305, 703)
	Protected m_Line75PointEnd As PointF = New PointF(331, 703)
	''' <summary>
	''' The root branch: Line79 leaves the Forest Acres box at x 175, y 550 (541 + 9). Line78 is the
	''' spine at x 200 spanning 404 to 703, and Line76 and Line77 reach the two second-level boxes
	''' at x 230.
	''' </summary>
	Protected m_Line76PointStart As PointF = New PointF(230, 404)
	Protected m_Line76PointEnd As PointF = New PointF(200, 404)
	Protected m_Line77PointStart As PointF = New PointF(230, 703)
	Protected m_Line77PointEnd As PointF = New PointF(200, 703)
	Protected m_Line78PointStart As PointF = New PointF(200, 404)
	Protected m_Line78PointEnd As PointF = New PointF(200, 703)
	Protected m_Line79PointStart As PointF = New PointF(175, 550)
	Protected m_Line79PointEnd As PointF = New PointF(200, 550)

	''' <summary>
	''' The header captions form three columns with rows 17 units apart starting at y 184. The value
	''' for each row sits one unit lower in a 13-high rectangle.
	''' </summary>
	Protected m_SumReservationAcresLabel As String = "Reservation Acres:"
	Private m_SumReservationAcresLabelRect As New RectangleF(100, 184, 105, 15)
	Protected m_SumNonforestAcresLabel As String = "Nonforest Acres:"
	Private m_SumNonforestAcresLabelRect As New RectangleF(100, 201, 105, 15)
	Protected m_SumForestAcresLabel As String = "Forest Acres:"
	Private m_SumForestAcresLabelRect As New RectangleF(100, 218, 105, 15)
	Protected m_SumReservationsLabel As String = "Reservation(s) Totaled:"
	Private m_SumReservationsLabelRect As New RectangleF(100, 235, 130, 15)

	''' <summary>
	''' Second header column at x 300. LoadReportInfo blanks these captions for regional summaries,
	''' so they draw nothing there.
	''' </summary>
	Protected m_TrustReservationLabel As String = "Trust Reservation:"
	Private m_TrustReservationLabelRect As New RectangleF(300, 184, 102, 15)
	Protected m_ProgramCategoryLabel As String = "Program Category:"
	Private m_ProgramCategoryLabelRect As New RectangleF(300, 201, 102, 15)
	Protected m_ProgramTypeLabel As String = "Program Type:"
	Private m_ProgramTypeLabelRect As New RectangleF(300, 218, 81, 15)

	Protected m_StatesLabel As String = "State(s):"
	Private m_StatesLabelRect As New RectangleF(300, 235, 102, 15)
	''' <summary>
	''' Third header column at x 500, with values right-aligned from 575 to 750.
	''' </summary>
	Protected m_RegionLabel As String = "Region:"
	Private m_RegionLabelRect As New RectangleF(500, 184, 70, 15)
	Protected m_AgencyLabel As String = "Agency:"
	Private m_AgencyLabelRect As New RectangleF(500, 201, 70, 15)
	Protected m_ReservationLabel As String = "Reservation:"
	Private m_ReservationLabelRect As New RectangleF(500, 218, 70, 15)

#Region " Label and Field Properties"

	''' <summary>
	''' Drawn centered in italics just below the subtitle, whose rectangle ends at 75 + 20 = 95.
	''' </summary>
	Private m_PeriodFieldText As String = ""
	Private m_PeriodFieldRect As New RectangleF(100, 95, 650, 20)
	Private m_PeriodFieldFont As New Font("Times New Roman", 11.52F, FontStyle.Italic, GraphicsUnit.Point, CType(1, Byte))
	''' <summary>
	''' Like the other Friend properties in this region, it only stores the text the next page will
	''' draw. LoadReportInfo overwrites the backing field whenever it loads an entry, so a value set
	''' here lasts only until the next entry is loaded.
	''' </summary>
	Friend Property PeriodField() As String
		Get
			Return Me.m_PeriodFieldText
		End Get
		Set(ByVal value As String)
			Me.m_PeriodFieldText = value
		End Set
	End Property

	''' <summary>
	''' The type and area titles are stacked at y 125 and 150, each 25 high, and drawn centered in
	''' font6.
	''' </summary>
	Private m_TypeTitleFieldText As String = ""
	Private m_TypeTitleFieldRect As New RectangleF(100, 125, 650, 25)
	Friend Property TypeTitleField() As String
		Get
			Return Me.m_TypeTitleFieldText
		End Get
		Set(ByVal value As String)
			Me.m_TypeTitleFieldText = value
		End Set
	End Property

	Private m_AreaTitleFieldText As String = ""
	Private m_AreaTitleFieldRect As New RectangleF(100, 150, 650, 25)
	Friend Property AreaTitleField() As String
		Get
			Return Me.m_AreaTitleFieldText
		End Get
		Set(ByVal value As String)
			Me.m_AreaTitleFieldText = value
		End Set
	End Property

	''' <summary>
	''' The three sum values are right-aligned in rectangles from x 210 to 285, starting just past
	''' the 105-wide captions that end at 205.
	''' </summary>
	Private m_SumReservationAcresFieldText As String = ""
	Private m_SumReservationAcresFieldRect As New RectangleF(210, 185, 75, 13)
	Friend Property SumReservationAcresField() As String
		Get
			Return Me.m_SumReservationAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_SumReservationAcresFieldText = value
		End Set
	End Property

	Private m_SumNonForestAcresFieldText As String = ""
	Private m_SumNonForestAcresFieldRect As New RectangleF(210, 202, 75, 13)
	Friend Property SumNonForestAcresField() As String
		Get
			Return Me.m_SumNonForestAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_SumNonForestAcresFieldText = value
		End Set
	End Property

	Private m_SumForestAcresFieldText As String = ""
	Private m_SumForestAcresFieldRect As New RectangleF(210, 219, 75, 13)
	Friend Property SumForestAcresField() As String
		Get
			Return Me.m_SumForestAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_SumForestAcresFieldText = value
		End Set
	End Property

	Private m_SumReservationsFieldText As String = ""
	''' <summary>
	''' This value starts further right, at 235, because its caption is 130 wide and ends at 230. It
	''' still ends at 285 like the rows above.
	''' </summary>
	Private m_SumReservationsFieldRect As New RectangleF(235, 236, 50, 13)
	Friend Property SumReservationsField() As String
		Get
			Return Me.m_SumReservationsFieldText
		End Get
		Set(ByVal value As String)
			Me.m_SumReservationsFieldText = value
		End Set
	End Property

	Private m_TrustReservationFieldText As String = ""
	''' <summary>
	''' Drawn left-aligned starting at 402, exactly where the 102-wide caption ends.
	''' </summary>
	Private m_TrustReservationFieldRect As New RectangleF(402, 185, 100, 13)
	Friend Property TrustReservationField() As String
		Get
			Return Me.m_TrustReservationFieldText
		End Get
		Set(ByVal value As String)
			Me.m_TrustReservationFieldText = value
		End Set
	End Property

	Private m_ProgramCategoryFieldText As String = ""
	Private m_ProgramCategoryFieldRect As New RectangleF(402, 202, 100, 13)
	Friend Property ProgramCategoryField() As String
		Get
			Return Me.m_ProgramCategoryFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ProgramCategoryFieldText = value
		End Set
	End Property

	Private m_ProgramTypeFieldText As String = ""
	''' <summary>
	''' Starts at 381 because the Program Type caption is only 81 wide. It is 122 wide so that it
	''' still ends at 503, like its neighbours.
	''' </summary>
	Private m_ProgramTypeFieldRect As New RectangleF(381, 219, 122, 13)
	Friend Property ProgramTypeField() As String
		Get
			Return Me.m_ProgramTypeFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ProgramTypeFieldText = value
		End Set
	End Property

	Private m_StatesFieldText As String = ""
	Private m_StatesFieldRect As New RectangleF(402, 236, 100, 13)
	Friend Property StatesField() As String
		Get
			Return Me.m_StatesFieldText
		End Get
		Set(ByVal value As String)
			Me.m_StatesFieldText = value
		End Set
	End Property

	Private m_RegionFieldText As String = ""
	''' <summary>
	''' Region, agency and reservation values are right-aligned between 575 and 750, lining up on
	''' the page's right margin.
	''' </summary>
	Private m_RegionFieldRect As New RectangleF(575, 185, 175, 13)
	Friend Property RegionField() As String
		Get
			Return Me.m_RegionFieldText
		End Get
		Set(ByVal value As String)
			Me.m_RegionFieldText = value
		End Set
	End Property

	Private m_AgencyFieldText As String = ""
	Private m_AgencyFieldRect As New RectangleF(575, 202, 175, 13)
	Friend Property AgencyField() As String
		Get
			Return Me.m_AgencyFieldText
		End Get
		Set(ByVal value As String)
			Me.m_AgencyFieldText = value
		End Set
	End Property

	Private m_ReservationFieldText As String = ""
	Private m_ReservationFieldRect As New RectangleF(575, 219, 175, 13)
	Friend Property ReservationField() As String
		Get
			Return Me.m_ReservationFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ReservationFieldText = value
		End Set
	End Property

	Private m_ForestAcresFieldText As String = ""
	''' <summary>
	''' Unlike the other value rectangles, this one is not inset on the left: it starts at the box's
	''' own x of 100 and ends at 170, five units inside the box's right edge at 175.
	''' </summary>
	Private m_ForestAcresFieldRect As New RectangleF(100, 544, 70, 13)
	Friend Property ForestAcresField() As String
		Get
			Return Me.m_ForestAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ForestAcresFieldText = value
		End Set
	End Property

	Private m_UnrvAcresFieldText As String = ""
	''' <summary>
	''' Inset into the 75-wide second-level box: 232 to 302 inside 230 to 305, and 3 units down from
	''' its top.
	''' </summary>
	Private m_UnrvAcresFieldRect As New RectangleF(232, 398, 70, 13)
	Friend Property UnrvAcresField() As String
		Get
			Return Me.m_UnrvAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAcresFieldText = value
		End Set
	End Property

	Private m_ResvAcresFieldText As String = ""
	Private m_ResvAcresFieldRect As New RectangleF(232, 697, 70, 13)
	Friend Property ResvAcresField() As String
		Get
			Return Me.m_ResvAcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccs_AcresFieldText As String = ""
	''' <summary>
	''' Third-column value rectangles span 359 to 417 inside boxes spanning 357 to 420.
	''' </summary>
	Private m_UnrvAccs_AcresFieldRect As New RectangleF(359, 325, 58, 13)
	Friend Property UNRVAccs_AcresField() As String
		Get
			Return Me.m_UnrvAccs_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccs_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInac_AcresFieldText As String = ""
	Private m_UnrvInac_AcresFieldRect As New RectangleF(359, 474, 58, 13)
	Friend Property UNRVInac_AcresField() As String
		Get
			Return Me.m_UnrvInac_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInac_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccs_AcresFieldText As String = ""
	Private m_ResvAccs_AcresFieldRect As New RectangleF(359, 622, 58, 13)
	Friend Property RESVAccs_AcresField() As String
		Get
			Return Me.m_ResvAccs_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccs_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInac_AcresFieldText As String = ""
	Private m_ResvInac_AcresFieldRect As New RectangleF(359, 774, 58, 13)
	Friend Property RESVInac_AcresField() As String
		Get
			Return Me.m_ResvInac_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInac_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsTimb_AcresFieldText As String = ""
	''' <summary>
	''' Fourth-column value rectangles span 477 to 535 inside boxes spanning 475 to 538.
	''' </summary>
	Private m_UnrvAccsTimb_AcresFieldRect As New RectangleF(477, 283, 58, 13)
	Friend Property UNRVAccsTimb_AcresField() As String
		Get
			Return Me.m_UnrvAccsTimb_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsTimb_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsWood_AcresFieldText As String = ""
	Private m_UnrvAccsWood_AcresFieldRect As New RectangleF(477, 359, 58, 13)
	Friend Property UNRVAccsWood_AcresField() As String
		Get
			Return Me.m_UnrvAccsWood_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsWood_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacTimb_AcresFieldText As String = ""
	Private m_UnrvInacTimb_AcresFieldRect As New RectangleF(477, 432, 58, 13)
	Friend Property UNRVInacTimb_AcresField() As String
		Get
			Return Me.m_UnrvInacTimb_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacTimb_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacWood_AcresFieldText As String = ""
	Private m_UnrvInacWood_AcresFieldRect As New RectangleF(477, 508, 58, 13)
	Friend Property UNRVInacWood_AcresField() As String
		Get
			Return Me.m_UnrvInacWood_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacWood_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsTimb_AcresFieldText As String = ""
	Private m_ResvAccsTimb_AcresFieldRect As New RectangleF(477, 580, 58, 13)
	Friend Property RESVAccsTimb_AcresField() As String
		Get
			Return Me.m_ResvAccsTimb_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsTimb_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsWood_AcresFieldText As String = ""
	Private m_ResvAccsWood_AcresFieldRect As New RectangleF(477, 658, 58, 13)
	Friend Property RESVAccsWood_AcresField() As String
		Get
			Return Me.m_ResvAccsWood_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsWood_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacTimb_AcresFieldText As String = ""
	Private m_ResvInacTimb_AcresFieldRect As New RectangleF(477, 732, 58, 13)
	Friend Property RESVInacTimb_AcresField() As String
		Get
			Return Me.m_ResvInacTimb_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacTimb_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacWood_AcresFieldText As String = ""
	Private m_ResvInacWood_AcresFieldRect As New RectangleF(477, 808, 58, 13)
	Friend Property RESVInacWood_AcresField() As String
		Get
			Return Me.m_ResvInacWood_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacWood_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsTimbComm_AcresFieldText As String = ""
	''' <summary>
	''' Leaf value rectangles span 589 to 647 inside boxes spanning 587 to 650, and are 13 high
	''' inside 18-high boxes, so right-aligned numbers end 3 units short of the box edge.
	''' </summary>
	Private m_UnrvAccsTimbComm_AcresFieldRect As New RectangleF(589, 269, 58, 13)
	Friend Property UNRVAccsTimbComm_AcresField() As String
		Get
			Return Me.m_UnrvAccsTimbComm_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsTimbComm_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsTimbNcom_AcresFieldText As String = ""
	Private m_UnrvAccsTimbNcom_AcresFieldRect As New RectangleF(589, 294, 58, 13)
	Friend Property UNRVAccsTimbNcom_AcresField() As String
		Get
			Return Me.m_UnrvAccsTimbNcom_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsTimbNcom_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsWoodComm_AcresFieldText As String = ""
	Private m_UnrvAccsWoodComm_AcresFieldRect As New RectangleF(589, 344, 58, 13)
	Friend Property UNRVAccsWoodComm_AcresField() As String
		Get
			Return Me.m_UnrvAccsWoodComm_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsWoodComm_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvAccsWoodNcom_AcresFieldText As String = ""
	Private m_UnrvAccsWoodNcom_AcresFieldRect As New RectangleF(589, 369, 58, 13)
	Friend Property UNRVAccsWoodNcom_AcresField() As String
		Get
			Return Me.m_UnrvAccsWoodNcom_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvAccsWoodNcom_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacTimbProd_AcresFieldText As String = ""
	Private m_UnrvInacTimbProd_AcresFieldRect As New RectangleF(589, 419, 58, 13)
	Friend Property UNRVInacTimbProd_AcresField() As String
		Get
			Return Me.m_UnrvInacTimbProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacTimbProd_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacTimbUnpr_AcresFieldText As String = ""
	Private m_UnrvInacTimbUnpr_AcresFieldRect As New RectangleF(589, 444, 58, 13)
	Friend Property UNRVInacTimbUnpr_AcresField() As String
		Get
			Return Me.m_UnrvInacTimbUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacTimbUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacWoodProd_AcresFieldText As String = ""
	Private m_UnrvInacWoodProd_AcresFieldRect As New RectangleF(589, 494, 58, 13)
	Friend Property UNRVInacWoodProd_AcresField() As String
		Get
			Return Me.m_UnrvInacWoodProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacWoodProd_AcresFieldText = value
		End Set
	End Property

	Private m_UnrvInacWoodUnpr_AcresFieldText As String = ""
	Private m_UnrvInacWoodUnpr_AcresFieldRect As New RectangleF(589, 519, 58, 13)
	Friend Property UNRVInacWoodUnpr_AcresField() As String
		Get
			Return Me.m_UnrvInacWoodUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_UnrvInacWoodUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsTimbProd_AcresFieldText As String = ""
	Private m_ResvAccsTimbProd_AcresFieldRect As New RectangleF(589, 569, 58, 13)
	Friend Property RESVAccsTimbProd_AcresField() As String
		Get
			Return Me.m_ResvAccsTimbProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsTimbProd_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsTimbUnpr_AcresFieldText As String = ""
	Private m_ResvAccsTimbUnpr_AcresFieldRect As New RectangleF(589, 594, 58, 13)
	Friend Property RESVAccsTimbUnpr_AcresField() As String
		Get
			Return Me.m_ResvAccsTimbUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsTimbUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsWoodProd_AcresFieldText As String = ""
	Private m_ResvAccsWoodProd_AcresFieldRect As New RectangleF(589, 644, 58, 13)
	Friend Property RESVAccsWoodProd_AcresField() As String
		Get
			Return Me.m_ResvAccsWoodProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsWoodProd_AcresFieldText = value
		End Set
	End Property

	Private m_ResvAccsWoodUnpr_AcresFieldText As String = ""
	Private m_ResvAccsWoodUnpr_AcresFieldRect As New RectangleF(589, 669, 58, 13)
	Friend Property RESVAccsWoodUnpr_AcresField() As String
		Get
			Return Me.m_ResvAccsWoodUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvAccsWoodUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacTimbProd_AcresFieldText As String = ""
	Private m_ResvInacTimbProd_AcresFieldRect As New RectangleF(589, 719, 58, 13)
	Friend Property RESVInacTimbProd_AcresField() As String
		Get
			Return Me.m_ResvInacTimbProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacTimbProd_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacTimbUnpr_AcresFieldText As String = ""
	Private m_ResvInacTimbUnpr_AcresFieldRect As New RectangleF(589, 744, 58, 13)
	Friend Property RESVInacTimbUnpr_AcresField() As String
		Get
			Return Me.m_ResvInacTimbUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacTimbUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacWoodProd_AcresFieldText As String = ""
	Private m_ResvInacWoodProd_AcresFieldRect As New RectangleF(589, 794, 58, 13)
	Friend Property RESVInacWoodProd_AcresField() As String
		Get
			Return Me.m_ResvInacWoodProd_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacWoodProd_AcresFieldText = value
		End Set
	End Property

	Private m_ResvInacCWoodUnpr_AcresFieldText As String = ""
	Private m_ResvInacCWoodUnpr_AcresFieldRect As New RectangleF(589, 819, 58, 13)
	Friend Property RESVInacCWoodUnpr_AcresField() As String
		Get
			Return Me.m_ResvInacCWoodUnpr_AcresFieldText
		End Get
		Set(ByVal value As String)
			Me.m_ResvInacCWoodUnpr_AcresFieldText = value
		End Set
	End Property

	Private m_RevisionYearFieldText As String = ""
	''' <summary>
	''' Right-aligned from 700 to 750, immediately after the revision caption, which ends at 695.
	''' </summary>
	Private m_RevisionYearFieldRect As New RectangleF(700, 851, 50, 13)
	Friend Property RevisionYearField() As String
		Get
			Return Me.m_RevisionYearFieldText
		End Get
		Set(ByVal value As String)
			Me.m_RevisionYearFieldText = value
		End Set
	End Property

#End Region


	''' <summary>
	''' Only the private constructor calls this, and the public constructor chains to it, so every
	''' instance has its alignments set before any page is drawn.
	''' </summary>
	Private Sub InitializeGraphics()
		stringformat1.Alignment = StringAlignment.Center
		stringformat2.Alignment = StringAlignment.Near
		stringformat3.Alignment = StringAlignment.Far

	End Sub

	''' <summary>
	''' Releases every drawing resource the class creates. None of them is recreated, so the
	''' instance cannot draw again once this has run.
	''' </summary>
	Private Sub DisposeGraphics()
		brush1.Dispose()
		stroke1.Dispose()
		font3.Dispose()
		font6.Dispose()
		font8.Dispose()
		stringformat1.Dispose()
		stringformat2.Dispose()
		stringformat3.Dispose()
		m_TitleLabelFont.Dispose()
		m_SubTitleLabelFont.Dispose()
		m_AllForestNoteLabelFont.Dispose()
		m_PeriodFieldFont.Dispose()
	End Sub

	''' <summary>
	''' The graphics objects are released only on an explicit dispose (disposing True); the
	''' finalizer path does nothing here.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			DisposeGraphics()
		End If
	End Sub

	''' <summary>
	''' Draws one complete chart page from the current field values; it reads no entry itself, so
	''' LoadReportInfo must have filled the fields first. The order is: captions, boxes, connector
	''' lines, header captions, then values.
	''' </summary>
	Private Sub _PrintGraphics(ByVal g As Graphics)

		' Smooths the diagonal-free lines and the text; this changes only appearance, not layout.
		g.SmoothingMode = SmoothingMode.AntiAlias
		g.TextRenderingHint = TextRenderingHint.AntiAlias

		' Only page 1 of an entry has content. With totalPages at 1, every page is page 1 unless
		' BeginPrint took currentPage from FromPage.
		If (Me.currentPage = 1) Then

			' Title and subtitle use stringformat1, so they are centered across the 650-wide band.
			g.DrawString(m_TitleLabel, m_TitleLabelFont, brush1, m_TitleLabelRect, stringformat1)
			g.DrawString(m_SubTitleLabel, m_SubTitleLabelFont, brush1, m_SubTitleLabelRect, stringformat1)
			' The notice and the note are left-aligned; the revision caption is right-aligned so
			' it ends against its value.
			g.DrawString(m_NoticeLabel, font3, brush1, m_NoticeLabelRect, stringformat2)
			g.DrawString(m_AllForestNoteLabel, m_AllForestNoteLabelFont, brush1, m_AllForestNoteLabelRect, stringformat2)
			g.DrawString(m_RevisionYearLabel, font3, brush1, m_RevisionYearLabelRect, stringformat3)

			' Captions under boxes use stringformat1, so each one centers under its box.
			g.DrawString(m_ForestAcresLabel, font3, brush1, m_ForestAcresLabelRect, stringformat1)

			g.DrawString(m_UnrvAcresLabel, font3, brush1, m_UnrvAcresLabelRect, stringformat1)
			g.DrawString(m_ResvAcresLabel, font3, brush1, m_ResvAcresLabelRect, stringformat1)

			g.DrawString(m_UnrvAccs_AcresLabel, font3, brush1, m_UnrvAccs_AcresLabelRect, stringformat1)
			g.DrawString(m_UnrvInac_AcresLabel, font3, brush1, m_UnrvInac_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvAccs_AcresLabel, font3, brush1, m_ResvAccs_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvInac_AcresLabel, font3, brush1, m_ResvInac_AcresLabelRect, stringformat1)

			g.DrawString(m_UnrvAccsTimb_AcresLabel, font3, brush1, m_UnrvAccsTimb_AcresLabelRect, stringformat1)
			g.DrawString(m_UnrvAccsWood_AcresLabel, font3, brush1, m_UnrvAccsWood_AcresLabelRect, stringformat1)
			g.DrawString(m_UnrvInacTimb_AcresLabel, font3, brush1, m_UnrvInacTimb_AcresLabelRect, stringformat1)
			g.DrawString(m_UnrvInacWood_AcresLabel, font3, brush1, m_UnrvInacWood_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvAccsTimb_AcresLabel, font3, brush1, m_ResvAccsTimb_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvAccsWood_AcresLabel, font3, brush1, m_ResvAccsWood_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvInacTimb_AcresLabel, font3, brush1, m_ResvInacTimb_AcresLabelRect, stringformat1)
			g.DrawString(m_ResvInacWood_AcresLabel, font3, brush1, m_ResvInacWood_AcresLabelRect, stringformat1)

			' Leaf captions use stringformat2 because they sit to the right of their boxes and
			' must start at a fixed x rather than being centered.
			g.DrawString(m_UnrvAccsTimbComm_AcresLabel, font3, brush1, m_UnrvAccsTimbComm_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvAccsTimbNcom_AcresLabel, font3, brush1, m_UnrvAccsTimbNcom_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvAccsWoodComm_AcresLabel, font3, brush1, m_UnrvAccsWoodComm_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvAccsWoodNcom_AcresLabel, font3, brush1, m_UnrvAccsWoodNcom_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvInacTimbProd_AcresLabel, font3, brush1, m_UnrvInacTimbProd_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvInacTimbUnpr_AcresLabel, font3, brush1, m_UnrvInacTimbUnpr_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvInacWoodProd_AcresLabel, font3, brush1, m_UnrvInacWoodProd_AcresLabelRect, stringformat2)
			g.DrawString(m_UnrvInacWoodUnpr_AcresLabel, font3, brush1, m_UnrvInacWoodUnpr_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvAccsTimbProd_AcresLabel, font3, brush1, m_ResvAccsTimbProd_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvAccsTimbUnpr_AcresLabel, font3, brush1, m_ResvAccsTimbUnpr_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvAccsWoodProd_AcresLabel, font3, brush1, m_ResvAccsWoodProd_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvAccsWoodUnpr_AcresLabel, font3, brush1, m_ResvAccsWoodUnpr_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvInacTimbProd_AcresLabel, font3, brush1, m_ResvInacTimbProd_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvInacTimbUnpr_AcresLabel, font3, brush1, m_ResvInacTimbUnpr_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvInacWoodProd_AcresLabel, font3, brush1, m_ResvInacWoodProd_AcresLabelRect, stringformat2)
			g.DrawString(m_ResvInacCWoodUnpr_AcresLabel, font3, brush1, m_ResvInacCWoodUnpr_AcresLabelRect, stringformat2)


			' Outlines the 16 leaf boxes, first the unreserved half (y 266 to 516) and then the
			' reserved half (y 566 to 816).
			g.DrawRectangle(stroke1, m_UnrvAccsTimbComm_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAccsTimbNcom_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAccsWoodComm_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAccsWoodNcom_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacTimbProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacTimbUnpr_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacWoodProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacWoodUnpr_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsTimbProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsTimbUnpr_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsWoodProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsWoodUnpr_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInacTimbProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInacTimbUnpr_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInacWoodProd_AcresRectangle)
			g.DrawRectangle(stroke1, m_Rect19)

			' Outlines the 8 fourth-column boxes, the 4 third-column boxes, the 2 second-level
			' boxes and the root box.
			g.DrawRectangle(stroke1, m_UnrvAccsTimb_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAccsWood_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacTimb_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInacWood_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsTimb_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccsWood_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInacTimb_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInacWood_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAccs_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvInac_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAccs_AcresRectangle)
			g.DrawRectangle(stroke1, m_ResvInac_AcresRectangle)
			g.DrawRectangle(stroke1, m_UnrvAcresRectangle)
			g.DrawRectangle(stroke1, m_ResvAcresRectangle)
			g.DrawRectangle(stroke1, m_ForestAcresRectangle)

			' Connectors for the leaf pairs. Each group of four draws two stubs, a spine and the
			' stub from the parent box.
			g.DrawLine(stroke1, m_Line1PointStart, m_Line1PointEnd)
			g.DrawLine(stroke1, m_Line2PointStart, m_Line2PointEnd)
			g.DrawLine(stroke1, m_Line3PointStart, m_Line3PointEnd)
			g.DrawLine(stroke1, m_Line4PointStart, m_Line4PointEnd)
			g.DrawLine(stroke1, m_Line5PointStart, m_Line5PointEnd)
			g.DrawLine(stroke1, m_Line6PointStart, m_Line6PointEnd)
			g.DrawLine(stroke1, m_Line7PointStart, m_Line7PointEnd)
			g.DrawLine(stroke1, m_Line8PointStart, m_Line8PointEnd)

			g.DrawLine(stroke1, m_Line13PointStart, m_Line13PointEnd)
			g.DrawLine(stroke1, m_Line14PointStart, m_Line14PointEnd)
			g.DrawLine(stroke1, m_Line15PointStart, m_Line15PointEnd)
			g.DrawLine(stroke1, m_Line16PointStart, m_Line16PointEnd)
			g.DrawLine(stroke1, m_Line17PointStart, m_Line17PointEnd)
			g.DrawLine(stroke1, m_Line18PointStart, m_Line18PointEnd)
			g.DrawLine(stroke1, m_Line19PointStart, m_Line19PointEnd)
			g.DrawLine(stroke1, m_Line20PointStart, m_Line20PointEnd)
			g.DrawLine(stroke1, m_Line21PointStart, m_Line21PointEnd)
			g.DrawLine(stroke1, m_Line22PointStart, m_Line22PointEnd)
			g.DrawLine(stroke1, m_Line23PointStart, m_Line23PointEnd)
			g.DrawLine(stroke1, m_Line24PointStart, m_Line24PointEnd)
			g.DrawLine(stroke1, m_Line25PointStart, m_Line25PointEnd)
			g.DrawLine(stroke1, m_Line26PointStart, m_Line26PointEnd)
			g.DrawLine(stroke1, m_Line27PointStart, m_Line27PointEnd)
			g.DrawLine(stroke1, m_Line28PointStart, m_Line28PointEnd)
			g.DrawLine(stroke1, m_Line33PointStart, m_Line33PointEnd)
			g.DrawLine(stroke1, m_Line34PointStart, m_Line34PointEnd)
			g.DrawLine(stroke1, m_Line35PointStart, m_Line35PointEnd)
			g.DrawLine(stroke1, m_Line36PointStart, m_Line36PointEnd)
			g.DrawLine(stroke1, m_Line37PointStart, m_Line37PointEnd)
			g.DrawLine(stroke1, m_Line38PointStart, m_Line38PointEnd)
			g.DrawLine(stroke1, m_Line39PointStart, m_Line39PointEnd)
			g.DrawLine(stroke1, m_Line40PointStart, m_Line40PointEnd)

			' Connectors from the third column to the fourth column, again in groups of four
			' segments.
			g.DrawLine(stroke1, m_Line50PointStart, m_Line50PointEnd)
			g.DrawLine(stroke1, m_Line51PointStart, m_Line51PointEnd)
			g.DrawLine(stroke1, m_Line53PointStart, m_Line53PointEnd)
			g.DrawLine(stroke1, m_Line54PointStart, m_Line54PointEnd)
			g.DrawLine(stroke1, m_Line55PointStart, m_Line55PointEnd)
			g.DrawLine(stroke1, m_Line56PointStart, m_Line56PointEnd)
			g.DrawLine(stroke1, m_Line57PointStart, m_Line57PointEnd)
			g.DrawLine(stroke1, m_Line58PointStart, m_Line58PointEnd)
			g.DrawLine(stroke1, m_Line59PointStart, m_Line59PointEnd)
			g.DrawLine(stroke1, m_Line60PointStart, m_Line60PointEnd)
			g.DrawLine(stroke1, m_Line61PointStart, m_Line61PointEnd)
			g.DrawLine(stroke1, m_Line62PointStart, m_Line62PointEnd)
			g.DrawLine(stroke1, m_Line63PointStart, m_Line63PointEnd)
			g.DrawLine(stroke1, m_Line64PointStart, m_Line64PointEnd)
			g.DrawLine(stroke1, m_Line65PointStart, m_Line65PointEnd)
			g.DrawLine(stroke1, m_Line66PointStart, m_Line66PointEnd)
			g.DrawLine(stroke1, m_Line67PointStart, m_Line67PointEnd)
			g.DrawLine(stroke1, m_Line68PointStart, m_Line68PointEnd)

			' Connectors from the second level to the third, then the root branch ending with
			' Line79.
			g.DrawLine(stroke1, m_Line70PointStart, m_Line70PointEnd)
			g.DrawLine(stroke1, m_Line71PointStart, m_Line71PointEnd)
			g.DrawLine(stroke1, m_Line72PointStart, m_Line72PointEnd)
			g.DrawLine(stroke1, m_Line73PointStart, m_Line73PointEnd)
			g.DrawLine(stroke1, m_Line74PointStart, m_Line74PointEnd)
			g.DrawLine(stroke1, m_Line75PointStart, m_Line75PointEnd)
			g.DrawLine(stroke1, m_Line76PointStart, m_Line76PointEnd)
			g.DrawLine(stroke1, m_Line77PointStart, m_Line77PointEnd)
			g.DrawLine(stroke1, m_Line78PointStart, m_Line78PointEnd)
			g.DrawLine(stroke1, m_Line79PointStart, m_Line79PointEnd)

			' Header captions. In regional summaries most of them hold empty strings by this
			' point, so those calls draw nothing.
			g.DrawString(m_SumReservationAcresLabel, font3, brush1, m_SumReservationAcresLabelRect, stringformat2)
			g.DrawString(m_SumNonforestAcresLabel, font3, brush1, m_SumNonforestAcresLabelRect, stringformat2)
			g.DrawString(m_SumForestAcresLabel, font3, brush1, m_SumForestAcresLabelRect, stringformat2)
			g.DrawString(m_SumReservationsLabel, font3, brush1, m_SumReservationsLabelRect, stringformat2)
			g.DrawString(m_TrustReservationLabel, font3, brush1, m_TrustReservationLabelRect, stringformat2)
			g.DrawString(m_ProgramCategoryLabel, font3, brush1, m_ProgramCategoryLabelRect, stringformat2)
			g.DrawString(m_ProgramTypeLabel, font3, brush1, m_ProgramTypeLabelRect, stringformat2)
			g.DrawString(m_StatesLabel, font3, brush1, m_StatesLabelRect, stringformat2)
			g.DrawString(m_RegionLabel, font3, brush1, m_RegionLabelRect, stringformat2)
			g.DrawString(m_AgencyLabel, font3, brush1, m_AgencyLabelRect, stringformat2)
			g.DrawString(m_ReservationLabel, font3, brush1, m_ReservationLabelRect, stringformat2)

			' Values come last so they sit inside the already drawn outlines. Numbers use
			' stringformat3 so their digits line up on the right edge of each value rectangle.
			g.DrawString(m_PeriodFieldText, m_PeriodFieldFont, brush1, m_PeriodFieldRect, stringformat1)
			g.DrawString(m_TypeTitleFieldText, font6, brush1, m_TypeTitleFieldRect, stringformat1)
			g.DrawString(m_AreaTitleFieldText, font6, brush1, m_AreaTitleFieldRect, stringformat1)
			g.DrawString(m_SumReservationAcresFieldText, font8, brush1, m_SumReservationAcresFieldRect, stringformat3)
			g.DrawString(m_SumNonForestAcresFieldText, font8, brush1, m_SumNonForestAcresFieldRect, stringformat3)
			g.DrawString(m_SumForestAcresFieldText, font8, brush1, m_SumForestAcresFieldRect, stringformat3)
			g.DrawString(m_SumReservationsFieldText, font8, brush1, m_SumReservationsFieldRect, stringformat3)
			' Trust, program and state values are left-aligned next to their captions, while
			' region, agency and reservation values are right-aligned against the right margin.
			g.DrawString(m_TrustReservationFieldText, font8, brush1, m_TrustReservationFieldRect, stringformat2)
			g.DrawString(m_ProgramCategoryFieldText, font8, brush1, m_ProgramCategoryFieldRect, stringformat2)
			g.DrawString(m_ProgramTypeFieldText, font8, brush1, m_ProgramTypeFieldRect, stringformat2)
			g.DrawString(m_StatesFieldText, font8, brush1, m_StatesFieldRect, stringformat2)
			g.DrawString(m_RegionFieldText, font8, brush1, m_RegionFieldRect, stringformat3)
			g.DrawString(m_AgencyFieldText, font8, brush1, m_AgencyFieldRect, stringformat3)
			g.DrawString(m_ReservationFieldText, font8, brush1, m_ReservationFieldRect, stringformat3)
			g.DrawString(m_ForestAcresFieldText, font8, brush1, m_ForestAcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAcresFieldText, font8, brush1, m_UnrvAcresFieldRect, stringformat3)
			g.DrawString(m_ResvAcresFieldText, font8, brush1, m_ResvAcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccs_AcresFieldText, font8, brush1, m_UnrvAccs_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInac_AcresFieldText, font8, brush1, m_UnrvInac_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccs_AcresFieldText, font8, brush1, m_ResvAccs_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInac_AcresFieldText, font8, brush1, m_ResvInac_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsTimb_AcresFieldText, font8, brush1, m_UnrvAccsTimb_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsWood_AcresFieldText, font8, brush1, m_UnrvAccsWood_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacTimb_AcresFieldText, font8, brush1, m_UnrvInacTimb_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacWood_AcresFieldText, font8, brush1, m_UnrvInacWood_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsTimb_AcresFieldText, font8, brush1, m_ResvAccsTimb_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsWood_AcresFieldText, font8, brush1, m_ResvAccsWood_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacTimb_AcresFieldText, font8, brush1, m_ResvInacTimb_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacWood_AcresFieldText, font8, brush1, m_ResvInacWood_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsTimbComm_AcresFieldText, font8, brush1, m_UnrvAccsTimbComm_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsTimbNcom_AcresFieldText, font8, brush1, m_UnrvAccsTimbNcom_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsWoodComm_AcresFieldText, font8, brush1, m_UnrvAccsWoodComm_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvAccsWoodNcom_AcresFieldText, font8, brush1, m_UnrvAccsWoodNcom_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacTimbProd_AcresFieldText, font8, brush1, m_UnrvInacTimbProd_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacTimbUnpr_AcresFieldText, font8, brush1, m_UnrvInacTimbUnpr_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacWoodProd_AcresFieldText, font8, brush1, m_UnrvInacWoodProd_AcresFieldRect, stringformat3)
			g.DrawString(m_UnrvInacWoodUnpr_AcresFieldText, font8, brush1, m_UnrvInacWoodUnpr_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsTimbProd_AcresFieldText, font8, brush1, m_ResvAccsTimbProd_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsTimbUnpr_AcresFieldText, font8, brush1, m_ResvAccsTimbUnpr_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsWoodProd_AcresFieldText, font8, brush1, m_ResvAccsWoodProd_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvAccsWoodUnpr_AcresFieldText, font8, brush1, m_ResvAccsWoodUnpr_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacTimbProd_AcresFieldText, font8, brush1, m_ResvInacTimbProd_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacTimbUnpr_AcresFieldText, font8, brush1, m_ResvInacTimbUnpr_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacWoodProd_AcresFieldText, font8, brush1, m_ResvInacWoodProd_AcresFieldRect, stringformat3)
			g.DrawString(m_ResvInacCWoodUnpr_AcresFieldText, font8, brush1, m_ResvInacCWoodUnpr_AcresFieldRect, stringformat3)
			' Empty for regional summaries unless set through RevisionYearField, because
			' LoadReportInfo fills it only for listings.
			g.DrawString(m_RevisionYearFieldText, font8, brush1, m_RevisionYearFieldRect, stringformat3)
		End If
	End Sub


#Region " Constructors and Events "

	''' <summary>
	''' Private so that callers must supply the entry list and report type. Each public construction
	''' still runs InitializeGraphics through the chained call.
	''' </summary>
	Private Sub New()
		MyBase.New()
		Me.InitializeGraphics()
	End Sub

	''' <summary>
	''' Each entry becomes one document of totalPages pages. currentDocument is one-based, so entry
	''' i is printed when currentDocument is i + 1.
	''' </summary>
	Private itemList As CFAReportChartList(Of ICFAReportChartInfoItem)
	''' <summary>
	''' Set from itemList.Count at the start of each print job, and used to decide whether another
	''' entry follows.
	''' </summary>
	Private totalDocuments As Integer = 0
	Private currentDocument As Integer = 0

	''' <summary>
	''' Chooses the branch LoadReportInfo takes. Only CFARegionalListing and CFARegionalSummary have
	''' code; any other value leaves the header captions and fields as they were.
	''' </summary>
	Private m_ReportType As ReportType

	''' <summary>
	''' cfareporttype is converted with CType, which does not check that the integer matches a
	''' member of ReportType; an unmatched value falls through both cases in LoadReportInfo.
	''' </summary>
	Public Sub New(ByVal CFAItemList As CFAReportChartList(Of ICFAReportChartInfoItem), ByVal cfareporttype As Integer)

		Me.New()

		Me.itemList = CFAItemList

		' The name the print system shows for this job.
		DocumentName = "CFA Report"

		Me.m_ReportType = CType(cfareporttype, ReportType)

	End Sub

	''' <summary>
	''' Runs once at the start of each print job, before any page events, and sets the starting
	''' entry and page from the printer settings, so repeated prints restart from the chosen
	''' position.
	''' </summary>
	Private Sub CFAReportChart_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeginPrint

		' Read here rather than in the constructor, so the count reflects the list as it is when
		' printing begins.
		Me.totalDocuments = Me.itemList.Count

		' When all pages are chosen, or the start page falls within the first entry's totalPages
		' pages, printing starts at entry 1.
		If Me.PrinterSettings.PrintRange = PrintRange.AllPages OrElse Me.PrinterSettings.FromPage <= Me.totalPages Then
			Me.currentDocument = 1
			' Unless all pages were chosen, FromPage is used here as a page within the first item.
			Me.currentPage = If(Me.PrinterSettings.PrintRange = PrintRange.AllPages, 1, Me.PrinterSettings.FromPage)
		Else

			' Otherwise FromPage is an overall page number, and it is split into an entry and a
			' page within it using totalPages.
			If Me.totalPages > 1 Then

				' Integer division gives the number of whole entries before FromPage.
				Dim f As Integer = Me.PrinterSettings.FromPage \ Me.totalPages

				' Example with totalPages 3: FromPage 7 gives f = 2 and remainder 1, so entry 3,
				' page 7 - 6 = 1. FromPage 6 gives f = 2 with remainder 0, so entry 2, page 6 - 3
				' = 3, the last page of that entry.
				If Me.PrinterSettings.FromPage Mod Me.totalPages > 0 Then
					Me.currentDocument = f + 1
					Me.currentPage = Me.PrinterSettings.FromPage - (f * Me.totalPages)
				Else
					Me.currentDocument = f
					Me.currentPage = Me.PrinterSettings.FromPage - ((f - 1) * Me.totalPages)
				End If

			Else
				' With one page per entry the overall page number is the entry number: FromPage 3
				' starts at entry 3, page 1.
				Me.currentDocument = Me.PrinterSettings.FromPage
				Me.currentPage = 1
			End If
		End If

	End Sub

	''' <summary>
	''' Computes the overall page number and, when it lies inside FromPage..ToPage and the last page
	''' of a non-final entry has been reached, requests another page and moves to page 1 of the next
	''' entry.
	''' </summary>
	Private Sub CFAReportChart_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Me.PrintPage

		' Overall page number: entry 3 at page 1 with totalPages 1 gives (3 - 1) * 1 + 1 = 3.
		Dim p As Integer = ((Me.currentDocument - 1) * Me.totalPages) + Me.currentPage

		' Uses both bounds of the printer settings' range regardless of PrintRange.
		If p >= Me.PrinterSettings.FromPage AndAlso p <= Me.PrinterSettings.ToPage Then

			If Me.currentPage >= Me.totalPages AndAlso Me.currentDocument < Me.totalDocuments Then
				e.HasMorePages = True
				Me.currentDocument += 1
				Me.currentPage = 1
			End If

		End If

	End Sub

	''' <summary>
	''' Draws the current page, then decides whether the job continues and where. Advancing
	''' currentDocument here is what makes the next QueryPageSettings load the following entry.
	''' </summary>
	Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)

		Dim g As Graphics = e.Graphics

		' Same overall page number as in the PrintPage handler, for example 2 for the second entry
		' when totalPages is 1.
		Dim p As Integer = ((Me.currentDocument - 1) * Me.totalPages) + Me.currentPage
		' Only true for a page-range print, on the page that equals ToPage; it forces this page to
		' be the last one even if more entries follow.
		Dim atToPage As Boolean = Me.PrinterSettings.PrintRange <> PrintRange.AllPages AndAlso p.Equals(Me.PrinterSettings.ToPage)

		' Under a range, a page past ToPage is not drawn, and HasMorePages stays at its default of
		' False, which ends the job.
		If Me.PrinterSettings.PrintRange = PrintRange.AllPages OrElse p <= Me.PrinterSettings.ToPage Then

			Me._PrintGraphics(g)

			' Stay on the same entry while it has pages left and the range has not ended.
			If Me.currentPage < Me.totalPages AndAlso Not atToPage Then
				e.HasMorePages = True
				Me.currentPage += 1
			ElseIf Me.currentDocument < Me.totalDocuments AndAlso Not atToPage Then
				' Move to page 1 of the next entry. With three entries and all pages chosen, this
				' runs after entries 1 and 2, and the third page falls through to the final
				' branch.
				e.HasMorePages = True
				Me.currentDocument += 1
				Me.currentPage = 1
			Else
				' Ends the job after the last entry or after the ToPage page.
				e.HasMorePages = False
			End If

		End If

	End Sub

	''' <summary>
	''' Runs before each page is printed, so it loads an entry's values just before that entry's
	''' first page is drawn.
	''' </summary>
	Private Sub CFAReportChart_QueryPageSettings(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles Me.QueryPageSettings

		' currentDocument is one-based and itemList is zero-based, so entry 1 reads index 0.
		Dim index As Integer = Me.currentDocument - 1

		' Loading only on page 1 keeps an entry's values in place for any later pages of the same
		' entry.
		If Me.currentPage = 1 Then
			Me.LoadReportInfo(index)
		End If

	End Sub

	''' <summary>
	''' Copies one entry's values into the text fields that _PrintGraphics draws. index must be a
	''' valid position in itemList, which requires currentDocument to be between 1 and the list's
	''' count.
	''' </summary>
	Private Sub LoadReportInfo(ByVal index As Integer)

		With Me.itemList(index)

			Me.m_PeriodFieldText = .Period
			Me.m_TypeTitleFieldText = .TypeTitle
			Me.m_AreaTitleFieldText = .AreaTitle

			' Sum values are converted with ToString; SumReservations is assigned without a
			' conversion.
			Me.m_SumReservationAcresFieldText = .SumReservationAcres.ToString
			Me.m_SumNonForestAcresFieldText = .SumNonForestAcres.ToString
			Me.m_SumForestAcresFieldText = .SumForestAcres.ToString
			Me.m_SumReservationsFieldText = .SumReservations

			' The report type is fixed per instance, so the same branch runs for every entry.
			Select Case Me.m_ReportType
				Case ReportType.CFARegionalListing
					' Listings never show the all-forests note, whatever the entry's area title.
					Me.m_AllForestNoteLabel = String.Empty
					' IIf returns an Object holding "Yes" or "No", which is cast back to String
					' for the field.
					Me.m_TrustReservationFieldText = CType(IIf(.TrustReservation, "Yes", "No"), String).ToString
					Me.m_ProgramCategoryFieldText = .ProgramCategory
					Me.m_ProgramTypeFieldText = .ProgramType
					Me.m_StatesFieldText = .States
					Me.m_RegionFieldText = .Region
					Me.m_AgencyFieldText = .Agency
					Me.m_ReservationFieldText = .Reservation
					Me.m_RevisionYearFieldText = .RevisionYear.ToString
				Case ReportType.CFARegionalSummary
					' These captions are blanked on the instance itself, not per page, so they
					' stay empty for every later entry and any later print with this instance.
					Me.m_TrustReservationLabel = String.Empty
					Me.m_ProgramCategoryLabel = String.Empty
					Me.m_ProgramTypeLabel = String.Empty
					Me.m_StatesLabel = String.Empty
					Me.m_RegionLabel = String.Empty
					Me.m_AgencyLabel = String.Empty
					Me.m_ReservationLabel = String.Empty
					Me.m_RevisionYearLabel = String.Empty

					' String.Contains is case-sensitive, so only an area title containing exactly
					' "ALL FORESTS" in capitals shows the note; every other entry clears it.
					If .AreaTitle.Contains("ALL FORESTS") Then
						Me.m_AllForestNoteLabel = "Note: This page contains BOTH Trust and Non-Trust Reservation Acreage"
					Else
						Me.m_AllForestNoteLabel = String.Empty
					End If
			End Select

			' The chart values below are filled for every report type, outside the Select Case.
			Me.m_ForestAcresFieldText = .ForestAcres.ToString

			Me.m_UnrvAcresFieldText = .UnrvAcres.ToString
			Me.m_ResvAcresFieldText = .ResvAcres.ToString

			' Third-column values, in the same order their boxes are drawn: unreserved accessible,
			' unreserved inaccessible, reserved accessible, reserved inaccessible.
			Me.m_UnrvAccs_AcresFieldText = .UNRVAccs_Acres.ToString
			Me.m_UnrvInac_AcresFieldText = .UNRVInac_Acres.ToString
			Me.m_ResvAccs_AcresFieldText = .RESVAccs_Acres.ToString
			Me.m_ResvInac_AcresFieldText = .RESVInac_Acres.ToString

			Me.m_UnrvAccsTimb_AcresFieldText = .UNRVAccsTimb_Acres.ToString
			Me.m_UnrvAccsWood_AcresFieldText = .UNRVAccsWood_Acres.ToString
			Me.m_UnrvInacTimb_AcresFieldText = .UNRVInacTimb_Acres.ToString
			Me.m_UnrvInacWood_AcresFieldText = .UNRVInacWood_Acres.ToString
			Me.m_ResvAccsTimb_AcresFieldText = .RESVAccsTimb_Acres.ToString
			Me.m_ResvAccsWood_AcresFieldText = .RESVAccsWood_Acres.ToString
			Me.m_ResvInacTimb_AcresFieldText = .RESVInacTimb_Acres.ToString
			Me.m_ResvInacWood_AcresFieldText = .RESVInacWood_Acres.ToString

			' The 16 leaf values, matching the leaf boxes from top to bottom; the last one feeds
			' the value drawn inside m_Rect19.
			Me.m_UnrvAccsTimbComm_AcresFieldText = .UNRVAccsTimbComm_Acres.ToString
			Me.m_UnrvAccsTimbNcom_AcresFieldText = .UNRVAccsTimbNcom_Acres.ToString
			Me.m_UnrvAccsWoodComm_AcresFieldText = .UNRVAccsWoodComm_Acres.ToString
			Me.m_UnrvAccsWoodNcom_AcresFieldText = .UNRVAccsWoodNcom_Acres.ToString
			Me.m_UnrvInacTimbProd_AcresFieldText = .UNRVInacTimbProd_Acres.ToString
			Me.m_UnrvInacTimbUnpr_AcresFieldText = .UNRVInacTimbUnpr_Acres.ToString
			Me.m_UnrvInacWoodProd_AcresFieldText = .UNRVInacWoodProd_Acres.ToString
			Me.m_UnrvInacWoodUnpr_AcresFieldText = .UNRVInacWoodUnpr_Acres.ToString
			Me.m_ResvAccsTimbProd_AcresFieldText = .RESVAccsTimbProd_Acres.ToString
			Me.m_ResvAccsTimbUnpr_AcresFieldText = .RESVAccsTimbUnpr_Acres.ToString
			Me.m_ResvAccsWoodProd_AcresFieldText = .RESVAccsWoodProd_Acres.ToString
			Me.m_ResvAccsWoodUnpr_AcresFieldText = .RESVAccsWoodUnpr_Acres.ToString
			Me.m_ResvInacTimbProd_AcresFieldText = .RESVInacTimbProd_Acres.ToString
			Me.m_ResvInacTimbUnpr_AcresFieldText = .RESVInacTimbUnpr_Acres.ToString
			Me.m_ResvInacWoodProd_AcresFieldText = .RESVInacWoodProd_Acres.ToString
			Me.m_ResvInacCWoodUnpr_AcresFieldText = .RESVInacCWoodUnpr_Acres.ToString
		End With

	End Sub


#End Region

End Class
