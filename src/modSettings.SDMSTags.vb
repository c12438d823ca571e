Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module modSettings

    ''' <summary>
    ''' Writes the fixed list of 186 default tags into SDMS_Tags. Each row has a two-character Tag,
    ''' a Description and three Boolean flags: TagFilter, PointFilter and ChainFilter. An empty
    ''' table is filled without asking. A table that already has rows is emptied and refilled only
    ''' if the user picks Yes. Rows the user added by hand are not kept or merged; they go with the
    ''' rest.
    ''' </summary>
    Private Sub SetInsert_SDMSTags()
        'This function will insert into the SDMS_Tags table

        Dim oRs As ADODB.Recordset
        ' j receives the MsgBox result. Under Option Strict Off, the MsgBoxResult value turns into
        ' its Integer code on assignment. That is why it can be compared with plain numbers such
        ' as 2 and 7 further down.
        Dim j As Integer
        ' Whatever provider and path settings getDBConnection puts in this string apply alike to
        ' the first read, the DELETE and the refill, because the same text is given to each Open.
        Dim sConn As String

        ' Only one Recordset object is created, and it is reused for every Open in this routine.
        ' The Close at the end therefore covers whichever table recordset is open on the path
        ' taken.
        oRs = New ADODB.Recordset()
        ' On the empty-table path no prompt is shown, so j keeps this 0 and is never read. The
        ' value 0 is neither 2 nor 7, so it could not be mistaken for a refusal.
        j = 0
        ' This string is passed to every Open, and ADO opens a separate connection from a string
        ' each time. The DELETE and each insert are therefore committed on their own, not as one
        ' unit. If an insert raises an error after Yes was chosen, the old rows are already gone
        ' and the table holds only the defaults written before the failure. The error then reaches
        ' the caller, because this routine has no handler of its own.
        sConn = getDBConnection()


        ' Opening by table name (adCmdTable) with a static cursor and batch-optimistic locking
        ' gives a recordset that can be updated. Its changes stay in the local buffer until
        ' UpdateBatch is called, and every insert below relies on that pairing.
        oRs.Open("SDMS_Tags", sConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ADODB.CommandTypeEnum.adCmdTable)

        ' Right after Open, EOF is True only when the table has no rows. An empty table skips the
        ' prompt and is filled straight away. Any existing row, even one that matches a default,
        ' brings up the question.
        If Not oRs.EOF Then     'Ask to overrite existing records
            ' MsgBox returns the chosen button as a number: 6 for Yes, 7 for No, 2 for Cancel.
            ' Only 6 gets past the check below.
            j = MsgBox("It appears the SDMS Tags Table has already been populated. Do you wish to replace this data with the default values?", MsgBoxStyle.YesNoCancel, "Update Records")
            ' Or evaluates both comparisons rather than short-circuiting. That makes no difference
            ' here, because each side is a plain integer test. In a Yes/No/Cancel box, pressing
            ' Escape or the close button returns Cancel, so those also keep the old rows.
            If j = 2 Or j = 7 Then 'Stop because cancel or no was selected.
                ' Nothing has been written yet at this point, so returning leaves every existing
                ' row as it was.
                oRs.Close()
                ' The reference is released on this exit just as at the end of the routine. The
                ' routine returns no value, so the caller cannot tell which answer the user chose.
                oRs = Nothing
                ' Leaving here skips the DELETE and every AddNew below. On a No or Cancel answer,
                ' the whole call amounts to a check of whether the table had rows.
                Exit Sub
            End If
            ' ADO will not run Open on a recordset that is already open. The table recordset is
            ' therefore closed before the same object is reused for the DELETE.
            oRs.Close()
            'Clear out the old records.
            oRs.Open("DELETE * FROM SDMS_Tags", sConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ADODB.CommandTypeEnum.adCmdText)

            ' The DELETE returns no rows, which leaves the recordset closed after it. That is why
            ' it can be opened again here without another Close. The table now has no rows, so the
            ' inserts below start from an empty recordset.
            oRs.Open("SDMS_Tags", sConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        End If

        'Insert the default values into the tags table.
        oRs.AddNew()
        ' Every block below takes the same three steps. AddNew starts a pending row, the five
        ' fields are set, and UpdateBatch with adAffectCurrent sends just that one row to the
        ' database. Without that UpdateBatch the row would stay only in the local buffer. The
        ' blocks run in ascending character order of Tag, from "--" first to "ZZ" last. No Tag
        ' appears twice, but several Descriptions do.
        oRs.Fields("Tag").Value = "--"
        ' Columns are looked up by name on each assignment. If SDMS_Tags lacks a column such as
        ' Description, this line raises an error. When the table had rows and Yes was chosen, that
        ' error comes after the DELETE and before any default is sent, which leaves the table
        ' empty.
        oRs.Fields("Description").Value = "Wild Card"
        ' The three flags are set independently and no rule ties one to another. CD is True for
        ' tag and chain only, CI for tag only, PN for point only, and AA, AR, CH and FG for chain
        ' only. Most codes, including "--" and "//", have all three False.
        oRs.Fields("TagFilter").Value = False
        ' The flags are VB Boolean literals. How they are stored depends on the column types in
        ' SDMS_Tags, which this routine never inspects.
        oRs.Fields("PointFilter").Value = False
        ' Every block sets all three flags itself and relies on no column default. Each row's
        ' flags are therefore fixed by this code, whatever defaults the table declares.
        oRs.Fields("ChainFilter").Value = False
        ' If the table has a unique index on Tag, a code entered twice in this list would fail at
        ' its second UpdateBatch. The first copy would already be stored by then, and the error
        ' would stop the routine at that block.
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        ' AddNew is called only after the previous row has been sent. There is therefore never
        ' more than one pending row in the local buffer.
        oRs.AddNew()
        ' "//" follows "--" because '-' comes before '/' in character order. These two are the
        ' only codes that are not letters or digits.
        oRs.Fields("Tag").Value = "//"
        ' Like "--", this code has every flag False. Any query that selects rows where TagFilter,
        ' PointFilter or ChainFilter is True leaves it out.
        oRs.Fields("Description").Value = "Nested Sequence"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        ' A0 starts a run of ten blocks that differ only in the Tag string. Adding a code to that
        ' run means copying one block and changing just that value.
        oRs.AddNew()
        ' A0 through A9 share the Description "Attribute" and all have every flag True. Only Tag
        ' tells these ten rows apart, so Description cannot pick out one of them.
        oRs.Fields("Tag").Value = "A0"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' The digit after A is part of the code itself. A1 sorts between A0 and A2 by character,
        ' and that matches numeric order only because every code has one digit at most.
        oRs.Fields("Tag").Value = "A1"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A2"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A3"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A4"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A5"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A6"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A7"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "A8"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' A9 ends the run. Every Tag here is exactly two characters, so a run like this can never
        ' go past nine.
        oRs.Fields("Tag").Value = "A9"
        oRs.Fields("Description").Value = "Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' AA and AR both describe area and both filter chains only. AC, AD and AH sort between
        ' them, and each of those has a different flag mix.
        oRs.Fields("Tag").Value = "AA"
        oRs.Fields("Description").Value = "Area Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "AC"
        ' "Activity" has every flag False. AC falls between AA and AD by its second letter alone.
        oRs.Fields("Description").Value = "Activity"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "AD"
        oRs.Fields("Description").Value = "Angle Distance List"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' AH and AV filter tags and points but not chains. The same mix is used for the height,
        ' latitude, longitude, standard-error and coordinate codes.
        oRs.Fields("Tag").Value = "AH"
        oRs.Fields("Description").Value = "Accuracy Horizontal"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        ' ChainFilter False is the one setting that sets AH apart from the all-True A0 to A9 rows
        ' just above it.
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "AR"
        ' AR and AA carry the same flags, so a chain-based selection treats a stored area and a
        ' computed one alike.
        oRs.Fields("Description").Value = "Area"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' AV has exactly the flags of AH, yet the two blocks are not adjacent, because AR sorts
        ' between them.
        oRs.Fields("Tag").Value = "AV"
        oRs.Fields("Description").Value = "Accuracy Vertical"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "AZ"
        ' Azimuth has every flag False, and so does BR "Bearing" a few blocks later. The two
        ' direction codes are treated alike.
        oRs.Fields("Description").Value = "Azimuth"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "BG"
        ' BG and EG, which begin and end a group, have every flag False, while GR "Group" has all
        ' three True. Flags are set code by code, not by topic.
        oRs.Fields("Description").Value = "Begin Group"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "BP"
        ' BP has every flag False, and so does UP "Units of Pressure". The pressure value and its
        ' unit are treated alike.
        oRs.Fields("Description").Value = "Barometric Pressure"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "BR"
        oRs.Fields("Description").Value = "Bearing"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "BS"
        ' The Descriptions of BS, OS and OD all name point numbers, yet none of these rows has
        ' PointFilter True.
        oRs.Fields("Description").Value = "Backsight Point Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "BT"
        ' BT, ET, TM and DT, the time and date codes, all have every flag False.
        oRs.Fields("Description").Value = "Begin Time"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' C1 through C6 share one Description and all flags False, so again only Tag separates
        ' them.
        oRs.Fields("Tag").Value = "C1"
        ' The Description is written exactly as typed, with no code or number added. The six rows
        ' of this run stay identical apart from Tag.
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "C2"
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "C3"
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "C4"
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "C5"
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' C6 ends the six-row run, and CD follows it. Nothing in this routine ties the count of C
        ' rows to any other value.
        oRs.Fields("Tag").Value = "C6"
        oRs.Fields("Description").Value = "Vector Variance Covariance Element"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CD"
        ' "Chain Description" has TagFilter and ChainFilter True and PointFilter False. It mirrors
        ' PD "Point Description", which has TagFilter and PointFilter True and ChainFilter False.
        oRs.Fields("Description").Value = "Chain Description"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CE"
        oRs.Fields("Description").Value = "Collimation Error"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CF"
        oRs.Fields("Description").Value = "Combination Factor"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CH"
        ' CH "Chain Number" filters chains only, while PN "Point Name" filters points only. Each
        ' has just the flag for its own kind.
        oRs.Fields("Description").Value = "Chain Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CI"
        oRs.Fields("Description").Value = "City"
        oRs.Fields("TagFilter").Value = True
        ' CI "City" has TagFilter alone. CO "County", two blocks later, also has PointFilter True,
        ' so these two place codes differ only in that flag.
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CL"
        oRs.Fields("Description").Value = "Class"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CM"
        oRs.Fields("Description").Value = "Comment"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CN"
        oRs.Fields("Description").Value = "Condition"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CO"
        oRs.Fields("Description").Value = "County"
        oRs.Fields("TagFilter").Value = True
        ' County is one of the codes with TagFilter and PointFilter True but not ChainFilter. No
        ' height, coordinate or standard-error Description marks it as such.
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CP"
        ' CP "Close Project" and SP "Suspend Project" both have every flag False.
        oRs.Fields("Description").Value = "Close Project"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CR"
        oRs.Fields("Description").Value = "Curvature and Refraction"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "CS"
        ' Coordinate System has every flag False. The coordinate values XC to ZZ, by contrast,
        ' filter tags and points.
        oRs.Fields("Description").Value = "Coordinate System"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DA"
        oRs.Fields("Description").Value = "Deflection Angle"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DC"
        oRs.Fields("Description").Value = "Degree of Curvature"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DD"
        ' DD, HH, OO, SS and VV, the computed distance, angle, offset and stationing codes, all
        ' have every flag False. The computed coordinates XX, YY and ZZ have TagFilter and
        ' PointFilter True, and AA, the computed area, filters chains.
        oRs.Fields("Description").Value = "Distance Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DH"
        oRs.Fields("Description").Value = "Distance Horizontal"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DI"
        ' Diameter, together with DP "Depth", LN "Length" and WD "Width", has all three flags
        ' True. The size codes share one setting.
        oRs.Fields("Description").Value = "Diameter"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DL"
        ' The slash in this Description is stored as typed. Values reach the table through Fields,
        ' not through SQL text, so no character in a Description needs escaping. Compare the
        ' doubled quotes in the Find criterion of getSettingsProfile.
        oRs.Fields("Description").Value = "Delete Station/Delete Shot"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DO"
        ' DO, HO, LO, OF, PO, RO and VO, the offset codes, all have every flag False.
        oRs.Fields("Description").Value = "Direction Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DP"
        oRs.Fields("Description").Value = "Depth"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DS"
        oRs.Fields("Description").Value = "Distance Slope"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DT"
        oRs.Fields("Description").Value = "Date"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DV"
        oRs.Fields("Description").Value = "Distance Vertical"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DX"
        ' DX, DY and DZ, the delta codes, have every flag False, unlike the coordinate codes with
        ' the same axis letters.
        oRs.Fields("Description").Value = "Delta X"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DY"
        oRs.Fields("Description").Value = "Delta Y"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "DZ"
        oRs.Fields("Description").Value = "Delta Z"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "E1"
        ' E1 and E2 sort ahead of ED for the same digit-first reason given at H1. They form a left
        ' and right slope pair with identical flags.
        oRs.Fields("Description").Value = "Left Side Slope"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "E2"
        oRs.Fields("Description").Value = "Right Side Slope"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ED"
        ' ED, EH and EV, the error codes, all have every flag False.
        oRs.Fields("Description").Value = "Error Distance"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "EG"
        oRs.Fields("Description").Value = "End Group"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "EH"
        oRs.Fields("Description").Value = "Error Horizontal Angle"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "EQ"
        oRs.Fields("Description").Value = "Equation Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ES"
        oRs.Fields("Description").Value = "Ending Station"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ET"
        oRs.Fields("Description").Value = "End Time"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "EV"
        oRs.Fields("Description").Value = "Error Vertical Angle"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "EX"
        ' EX, LC, MO and TL, the circular-curve lengths, all have every flag False.
        oRs.Fields("Description").Value = "External Distance Circular Curve"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "FC"
        oRs.Fields("Description").Value = "Face Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "FE"
        ' FE "Feature Code" has all three flags True, while FG "Figure Code" two blocks later
        ' filters chains only. Similar Descriptions do not imply the same flags.
        oRs.Fields("Description").Value = "Feature Code"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "FG"
        oRs.Fields("Description").Value = "Figure Code"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "FR"
        oRs.Fields("Description").Value = "Frequency"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "GD"
        ' GD "Geoid Model" has every flag False, while HG "Height Geoid" filters tags and points.
        oRs.Fields("Description").Value = "Geoid Model"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "GM"
        oRs.Fields("Description").Value = "Geometry Type"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        ' Besides the height, latitude, longitude, standard-error and coordinate codes, the
        ' TagFilter-and-PointFilter mix is also given to CO, GM, PD and SI.
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "GR"
        oRs.Fields("Description").Value = "Group"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' H1 sits before HA because digits sort ahead of letters in character order. A new code
        ' keeps the list easy to scan if it goes in at its place in that order. Insertion order
        ' alone does not fix the order rows come back in when the table is read without ORDER BY.
        oRs.Fields("Tag").Value = "H1"
        ' H1 is the only H code that contains a digit, and all its flags are False.
        oRs.Fields("Description").Value = "Help 1"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HA"
        ' HA and VA, the alignment file codes, have every flag False, and so do SF and WC, the
        ' other file-name codes.
        oRs.Fields("Description").Value = "Horizontal Alignment File"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HD"
        ' HD "Horizontal Datum" and VD "Vertical Datum" have every flag False. So does ZN "Datum
        ' Projection Zone".
        oRs.Fields("Description").Value = "Horizontal Datum"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HE"
        oRs.Fields("Description").Value = "Height Ellipsoid"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HG"
        oRs.Fields("Description").Value = "Height Geoid"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HH"
        oRs.Fields("Description").Value = "Horizontal Angle Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HO"
        oRs.Fields("Description").Value = "Horizontal Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HT"
        oRs.Fields("Description").Value = "Height"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HY"
        oRs.Fields("Description").Value = "Highway"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "HZ"
        ' HZ "Horizontal Angle" and VT "Vertical Angle" have every flag False, as do their
        ' computed forms HH and VV.
        oRs.Fields("Description").Value = "Horizontal Angle"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' I0 through I9 repeat the pattern of A0 through A9: one shared Description and every flag
        ' True.
        oRs.Fields("Tag").Value = "I0"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I1"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I2"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I3"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I4"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I5"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I6"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I7"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I8"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "I9"
        oRs.Fields("Description").Value = "Information"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ID"
        ' ID and TI, like SI, name an identification in their Descriptions. ID and TI have every
        ' flag False, while SI filters tags and points.
        oRs.Fields("Description").Value = "Project Identification"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "IH"
        ' IH "Instrument Height" and SH "Staff Height" have every flag False, unlike HT "Height",
        ' which filters tags and points.
        oRs.Fields("Description").Value = "Instrument Height"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "IP"
        oRs.Fields("Description").Value = "Indicator of Precision"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "IT"
        ' IT "Instrument Type" and RT "Rod Type" have every flag False, while TY "Type" has all
        ' three True.
        oRs.Fields("Description").Value = "Instrument Type"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "L1"
        ' No code begins with J or K, so L1 comes straight after IT. A new J or K code belongs
        ' between these two blocks.
        oRs.Fields("Description").Value = "Length First Curve"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "L2"
        ' L1 and L2 name the first and second curve lengths. Both have every flag False, and they
        ' come before LC because the digit sorts first.
        oRs.Fields("Description").Value = "Length Second Curve"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "LC"
        oRs.Fields("Description").Value = "Long Chord"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "LG"
        oRs.Fields("Description").Value = "Longitude"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "LN"
        oRs.Fields("Description").Value = "Length"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "LO"
        oRs.Fields("Description").Value = "Length Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "LT"
        oRs.Fields("Description").Value = "Latitude"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "MO"
        oRs.Fields("Description").Value = "Mid Ordinate Circular Curve"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "NM"
        ' NM "Name" has all three flags True. PN "Point Name" filters points only, and PR "Project
        ' Name" has none, so the three name codes have three different mixes.
        oRs.Fields("Description").Value = "Name"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "NS"
        oRs.Fields("Description").Value = "Number of Shots"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OB"
        ' OB "Observer" and RE "Recorder" both have every flag False.
        oRs.Fields("Description").Value = "Observer"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OD"
        oRs.Fields("Description").Value = "Origin Destination Point Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OF"
        oRs.Fields("Description").Value = "Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OO"
        oRs.Fields("Description").Value = "Offset Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OS"
        oRs.Fields("Description").Value = "Occupied Station Point Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "OW"
        ' OW "Owner" has all three flags True. It is the last of the O codes before the P run
        ' starts.
        oRs.Fields("Description").Value = "Owner"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PC"
        ' PC "Prism Correction" and PO "Prism Offset" both have every flag False.
        oRs.Fields("Description").Value = "Prism Correction"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PD"
        oRs.Fields("Description").Value = "Point Description"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PH"
        oRs.Fields("Description").Value = "Physical Attribute"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PL"
        oRs.Fields("Description").Value = "Point List"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PM"
        oRs.Fields("Description").Value = "PPM Factor"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PN"
        oRs.Fields("Description").Value = "Point Name"
        oRs.Fields("TagFilter").Value = False
        ' PN is the only row where PointFilter is True and TagFilter is False. Every other row
        ' that filters points also filters tags.
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PO"
        oRs.Fields("Description").Value = "Prism Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "PR"
        oRs.Fields("Description").Value = "Project Name"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        ' No code begins with Q, so the R run comes straight after PR. A new Q code belongs here.
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' R1, R2 and R3 differ only by the wire named in the Description. Like RA and the other R
        ' codes, they come before RA's letters because digits sort first.
        oRs.Fields("Tag").Value = "R1"
        oRs.Fields("Description").Value = "Rod Reading - Upper Wire"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "R2"
        oRs.Fields("Description").Value = "Rod Reading - Middle Wire"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "R3"
        oRs.Fields("Description").Value = "Rod Reading - Lower Wire"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RA"
        oRs.Fields("Description").Value = "Radius"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RD"
        ' RD, RN and RS, the ring codes, all have every flag False.
        oRs.Fields("Description").Value = "Ring Description"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RE"
        oRs.Fields("Description").Value = "Recorder"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RN"
        oRs.Fields("Description").Value = "Ring Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RO"
        oRs.Fields("Description").Value = "Right Angle Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RR"
        ' RR "Rod Reading" is the general form, beside the three wire readings R1 to R3. All four
        ' have every flag False.
        oRs.Fields("Description").Value = "Rod Reading"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RS"
        oRs.Fields("Description").Value = "Ring Style"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "RT"
        oRs.Fields("Description").Value = "Rod Type"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "S1"
        ' S1, S2 and S3, the three spiral lengths, come before SB by the digit-first order. All
        ' three have every flag False.
        oRs.Fields("Description").Value = "Entry Spiral Length"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "S2"
        oRs.Fields("Description").Value = "Exit Spiral Length"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "S3"
        oRs.Fields("Description").Value = "Connecting Spiral Length"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SB"
        ' SB "Station Back" and SD "Station Direction" have every flag False, as do ST and SS, the
        ' stationing codes.
        oRs.Fields("Description").Value = "Station Back"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SD"
        oRs.Fields("Description").Value = "Station Direction"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SE"
        oRs.Fields("Description").Value = "Set Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SF"
        oRs.Fields("Description").Value = "Superelevation File Name"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SH"
        oRs.Fields("Description").Value = "Staff Height"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SI"
        oRs.Fields("Description").Value = "Shot Identification"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SN"
        ' SN "Serial Number" and VR "Version Number" both have every flag False.
        oRs.Fields("Description").Value = "Serial Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SO"
        oRs.Fields("Description").Value = "Solution Type"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SP"
        oRs.Fields("Description").Value = "Suspend Project"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SS"
        oRs.Fields("Description").Value = "Stationing Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ST"
        oRs.Fields("Description").Value = "Stationing"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SV"
        ' SV is the last S code with every flag False. SX, SY and SZ follow it with a different
        ' flag mix.
        oRs.Fields("Description").Value = "Minimum Number of Satellites"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' SX, SY and SZ carry the same flags as the coordinate codes: True for tag and point,
        ' False for chain.
        oRs.Fields("Tag").Value = "SX"
        oRs.Fields("Description").Value = "Standard Error Estimate X Coordinate"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SY"
        oRs.Fields("Description").Value = "Standard Error Estimate Y Coordinate"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "SZ"
        oRs.Fields("Description").Value = "Standard Error Estimate Z Coordinate"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TD"
        ' TD and TI, the tunnel codes, have every flag False.
        oRs.Fields("Description").Value = "Tunnel Direction"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TE"
        ' TE "Temperature" has every flag False, and so does UT "Units of Temperature".
        oRs.Fields("Description").Value = "Temperature"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TI"
        oRs.Fields("Description").Value = "Tunnel Identification"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TK"
        oRs.Fields("Description").Value = "Task"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TL"
        oRs.Fields("Description").Value = "Tangent Length Circular Curve"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TM"
        oRs.Fields("Description").Value = "Time"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TN"
        oRs.Fields("Description").Value = "Traverse Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TV"
        ' TV, VX, VY and VZ, the vector codes, have every flag False, as does the C1 to C6 run.
        oRs.Fields("Description").Value = "Vector Type"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "TY"
        oRs.Fields("Description").Value = "Type"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "UA"
        ' UA, UL, UP and UT, the unit codes, all have every flag False. They sit together because
        ' they share the U prefix.
        oRs.Fields("Description").Value = "Units of Angles"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "UL"
        oRs.Fields("Description").Value = "Units of Length"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "UP"
        oRs.Fields("Description").Value = "Units of Pressure"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "UT"
        oRs.Fields("Description").Value = "Units of Temperature"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VA"
        oRs.Fields("Description").Value = "Vertical Alignment File"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VD"
        oRs.Fields("Description").Value = "Vertical Datum"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VE"
        oRs.Fields("Description").Value = "Vertical Index Error"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VH"
        oRs.Fields("Description").Value = "Vertical/Horizontal Ratio"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VO"
        oRs.Fields("Description").Value = "Vertical Offset"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VR"
        oRs.Fields("Description").Value = "Version Number"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VT"
        oRs.Fields("Description").Value = "Vertical Angle"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VV"
        oRs.Fields("Description").Value = "Vertical Angle Computed"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VX"
        oRs.Fields("Description").Value = "Vector X Component"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VY"
        oRs.Fields("Description").Value = "Vector Y Component"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "VZ"
        oRs.Fields("Description").Value = "Vector Z Component"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "W3"
        ' W3 is the only W code that contains a digit, so it comes ahead of WC.
        oRs.Fields("Description").Value = "Three Wire Stadia Constant"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "WC"
        oRs.Fields("Description").Value = "Write Control File Name"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "WD"
        oRs.Fields("Description").Value = "Width"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "WE"
        oRs.Fields("Description").Value = "Weather"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "WI"
        ' WI "Witness Description" has all three flags True, unlike CD and PD, the other
        ' Description codes, which each drop one flag.
        oRs.Fields("Description").Value = "Witness Description"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = True
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        ' Known and computed coordinates come in pairs, XC/XX, YC/YY and ZC/ZZ, and each pair has
        ' the same flags. ZZ ends the list only because it sorts after ZN, not because the Z pair
        ' is grouped together.
        oRs.Fields("Tag").Value = "XC"
        oRs.Fields("Description").Value = "X Coordinate Known"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "XX"
        oRs.Fields("Description").Value = "X Coordinate Computed"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "YC"
        oRs.Fields("Description").Value = "Y Coordinate Known"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "YY"
        oRs.Fields("Description").Value = "Y Coordinate Computed"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ZC"
        oRs.Fields("Description").Value = "Z Coordinate Known"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ZN"
        ' ZN is the only Z code with every flag False.
        oRs.Fields("Description").Value = "Datum Projection Zone"
        oRs.Fields("TagFilter").Value = False
        oRs.Fields("PointFilter").Value = False
        oRs.Fields("ChainFilter").Value = False
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        oRs.AddNew()
        oRs.Fields("Tag").Value = "ZZ"
        oRs.Fields("Description").Value = "Z Coordinate Computed"
        oRs.Fields("TagFilter").Value = True
        oRs.Fields("PointFilter").Value = True
        oRs.Fields("ChainFilter").Value = False
        ' This UpdateBatch sends the last default row. After it nothing is pending, so the Close
        ' below discards no unsent change.
        oRs.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

        'Close database connections and release variables.
        oRs.Close()
        ' Close also ends the connection ADO opened from the connection string for this recordset.
        ' Setting the variable to Nothing then drops this routine's reference to the COM object.
        oRs = Nothing
    End Sub

End Module
