' Builds the text of one parameterized query per table, each selecting only the makeDate column
' from rows whose key columns all equal supplied values, and stores each finished string in a
' matching select-prefixed field of the class. Every statement has the same result shape, a single
' makeDate column, whatever table it reads. A single StringBuilder variable is rebuilt for each
' table, filled with fixed fragments, then turned into a string. Each placeholder is written as
' "?" followed by a ":@" label made of a three-digit number and a column name, and the text is
' stored exactly as written, with no substitution done here. The strings are only built when
' initSelectSql runs, so code that reads these fields depends on it having run first; running it
' again rebuilds the same text.
Partial Public Class clsSql
    Public Sub initSelectSql()

        ' One builder holds the fragments of the statement being assembled; it is replaced with a
        ' fresh instance before each new table so no earlier text is carried over.
        Dim sql As New Text.StringBuilder()

        ' Every fragment ends in a space, so joined fragments never fuse words together: "where "
        ' followed by "year" gives "where year", not "whereyear". Each condition except the last
        ' ends in "AND ", so the six parts here join into "Select makeDate from TOKU_RACE where
        ' year = ?:@004year AND monthDay = ?:@005monthDay AND ... AND raceNum = ?:@009raceNum",
        ' with extra padding spaces that only align the columns in the source and do not change
        ' the SQL.
        sql.Append("Select makeDate from TOKU_RACE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        ' The last condition of every statement has trailing spaces instead of "AND ". Adding a
        ' condition after it means adding "AND " to this fragment too; without it the two
        ' comparisons would run together into invalid SQL. Removing the last condition instead
        ' means stripping "AND " from the new last one, or the statement would end in a dangling
        ' AND.
        sql.Append("raceNum                     = ?:@009raceNum               ")

        ' ToString copies the builder's current text into the field; the builder is then discarded
        ' by the reassignment below, so the field keeps only this statement.
        selectTOKU_RACE = sql.ToString()

        ' Reassigning a new builder here is what keeps TOKU_RACE's WHERE clause out of the next
        ' statement; appending to the old builder would produce one long string holding two
        ' SELECTs.
        sql = New Text.StringBuilder()

        ' The placeholder labels here start at @002, while those of TOKU_RACE start at @004 for
        ' the same year to raceNum columns. Labels are not shared across tables, so copying a
        ' condition from one statement to another means copying the label number that belongs to
        ' the target table, not the one from the source. This statement adds a seventh condition
        ' on num.
        sql.Append("Select makeDate from TOKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("num                         = ?:@008num                   ")

        selectTOKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Uses exactly the same six columns and labels @004 to @009 as TOKU_RACE, so a row matches
        ' only when year, monthDay, jyoCD, kaiji, nichiji and raceNum are all equal to the
        ' supplied values.
        sql.Append("Select makeDate from RACE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectRACE = sql.ToString()

        sql = New Text.StringBuilder()

        ' After raceNum the labels jump from @009 to @011, then @012, so the numbers are not
        ' simply positions within this WHERE clause. This statement narrows the six-column race
        ' key further by umaban and kettoNum, eight conditions in all.
        sql.Append("Select makeDate from UMA_RACE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("umaban                      = ?:@011umaban            AND ")
        sql.Append("kettoNum                    = ?:@012kettoNum              ")

        selectUMA_RACE = sql.ToString()

        sql = New Text.StringBuilder()

        ' HARAI, and HYOSU below it, use the same six-column key and @004 to @009 labels as RACE;
        ' only the table name differs.
        sql.Append("Select makeDate from HARAI where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectHARAI = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HYOSU where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectHYOSU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Uses the @002 to @007 label series for the shared key columns and adds umaban as @008,
        ' the same shape later used for ODDS_TANPUKU.
        sql.Append("Select makeDate from HYOSU_TANPUKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("umaban                      = ?:@008umaban                ")

        selectHYOSU_TANPUKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' HYOSU_WAKU, HYOSU_UMARENWIDE, HYOSU_UMATAN, HYOSU_SANREN and HYOSU_SANRENTAN all have
        ' identical WHERE clauses: the six key columns labelled @002 to @007 plus kumi as @008.
        ' Only the table name differs, so a change to these key columns has to be repeated in each
        ' of them.
        sql.Append("Select makeDate from HYOSU_WAKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectHYOSU_WAKU = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HYOSU_UMARENWIDE where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectHYOSU_UMARENWIDE = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HYOSU_UMATAN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectHYOSU_UMATAN = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HYOSU_SANREN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectHYOSU_SANREN = sql.ToString()

        sql = New Text.StringBuilder()

        ' Returns to the @004 to @009 label series with no seventh column, the same shape as
        ' HYOSU.
        sql.Append("Select makeDate from HYOSU2 where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectHYOSU2 = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HYOSU_SANRENTAN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectHYOSU_SANRENTAN = sql.ToString()

        sql = New Text.StringBuilder()

        ' The ODDS tables come in pairs: each name ending in _HEAD filters on the six race columns
        ' with labels @004 to @009, and its partner without the suffix uses @002 to @007 for those
        ' columns plus one more column labelled @008. Keeping a pair consistent means editing both
        ' statements.
        sql.Append("Select makeDate from ODDS_TANPUKUWAKU_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_TANPUKUWAKU_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        ' The detail statement for this pair adds umaban rather than kumi as its seventh
        ' condition.
        sql.Append("Select makeDate from ODDS_TANPUKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("umaban                      = ?:@008umaban                ")

        selectODDS_TANPUKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' ODDS_WAKU has no _HEAD statement built in this method; its clause is the shared race key
        ' plus kumi, like the other kumi-based detail tables.
        sql.Append("Select makeDate from ODDS_WAKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_WAKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the ODDS_UMAREN pair, with the plain six-column race key.
        sql.Append("Select makeDate from ODDS_UMAREN_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_UMAREN_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from ODDS_UMAREN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_UMAREN = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the ODDS_WIDE pair, identical to the other _HEAD clauses apart from the table
        ' name.
        sql.Append("Select makeDate from ODDS_WIDE_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_WIDE_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from ODDS_WIDE where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_WIDE = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the ODDS_UMATAN pair, same six conditions and labels as the other heads.
        sql.Append("Select makeDate from ODDS_UMATAN_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_UMATAN_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from ODDS_UMATAN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_UMATAN = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the ODDS_SANREN pair; its detail statement follows with kumi as @008.
        sql.Append("Select makeDate from ODDS_SANREN_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_SANREN_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from ODDS_SANREN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_SANREN = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the ODDS_SANRENTAN pair, the last of the ODDS statements built here.
        sql.Append("Select makeDate from ODDS_SANRENTAN_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectODDS_SANRENTAN_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from ODDS_SANRENTAN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("kumi                        = ?:@008kumi                  ")

        selectODDS_SANRENTAN = sql.ToString()

        sql = New Text.StringBuilder()

        ' From here several tables are looked up by a single code column instead of the race key,
        ' so each statement has one condition and no AND. kettoNum is the lone key of UMA, SANKU
        ' and BAMEIORIGIN and also appears as one of several conditions in UMA_RACE, HANRO and
        ' SALE.
        sql.Append("Select makeDate from UMA where ")
        sql.Append("kettoNum                    = ?:@004kettoNum              ")

        selectUMA = sql.ToString()

        sql = New Text.StringBuilder()

        ' One condition on kisyuCode; KISYU_SEISEKI below pairs the same column with num.
        sql.Append("Select makeDate from KISYU where ")
        sql.Append("kisyuCode                   = ?:@004kisyuCode             ")

        selectKISYU = sql.ToString()

        sql = New Text.StringBuilder()

        ' The SEISEKI tables filter on a code plus num, labelled @002 and @003, while the matching
        ' single-key tables KISYU and CHOKYO label their code column @004.
        sql.Append("Select makeDate from KISYU_SEISEKI where ")
        sql.Append("kisyuCode                   = ?:@002kisyuCode         AND ")
        sql.Append("num                         = ?:@003num                   ")

        selectKISYU_SEISEKI = sql.ToString()

        sql = New Text.StringBuilder()

        ' One condition on chokyosiCode, the same column used with num in CHOKYO_SEISEKI.
        sql.Append("Select makeDate from CHOKYO where ")
        sql.Append("chokyosiCode                = ?:@004chokyosiCode          ")

        selectCHOKYO = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from CHOKYO_SEISEKI where ")
        sql.Append("chokyosiCode                = ?:@002chokyosiCode      AND ")
        sql.Append("num                         = ?:@003num                   ")

        selectCHOKYO_SEISEKI = sql.ToString()

        sql = New Text.StringBuilder()

        ' SEISAN, BANUSI and HANSYOKU each match on one code column labelled @004; only the column
        ' and table change between them.
        sql.Append("Select makeDate from SEISAN where ")
        sql.Append("breederCode                 = ?:@004breederCode           ")

        selectSEISAN = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from BANUSI where ")
        sql.Append("banusiCode                  = ?:@004banusiCode            ")

        selectBANUSI = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from HANSYOKU where ")
        sql.Append("hansyokuNum                 = ?:@004hansyokuNum           ")

        selectHANSYOKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Same single kettoNum condition and @004 label as UMA.
        sql.Append("Select makeDate from SANKU where ")
        sql.Append("kettoNum                    = ?:@004kettoNum              ")

        selectSANKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Has ten conditions, the most of any statement here: recInfoKubun, the six race columns,
        ' tokuNum, syubetuCD_TrackCD and kyori. The labels run @004 to @011 and then jump to @014
        ' and @015, so when adding or reordering a condition the label number is kept as written
        ' rather than recomputed from its position.
        sql.Append("Select makeDate from RECORD where ")
        sql.Append("recInfoKubun                = ?:@004recInfoKubun      AND ")
        sql.Append("year                        = ?:@005year              AND ")
        sql.Append("monthDay                    = ?:@006monthDay          AND ")
        sql.Append("jyoCD                       = ?:@007jyoCD             AND ")
        sql.Append("kaiji                       = ?:@008kaiji             AND ")
        sql.Append("nichiji                     = ?:@009nichiji           AND ")
        sql.Append("raceNum                     = ?:@010raceNum           AND ")
        sql.Append("tokuNum                     = ?:@011tokuNum           AND ")
        sql.Append("syubetuCD_TrackCD           = ?:@014syubetuCD_TrackCD AND ")
        sql.Append("kyori                       = ?:@015kyori                 ")

        selectRECORD = sql.ToString()

        sql = New Text.StringBuilder()

        ' Matches on no race columns at all; a row is found by tresenKubun, chokyoDate, chokyoTime
        ' and kettoNum together, so all four values must be supplied to match anything.
        sql.Append("Select makeDate from HANRO where ")
        sql.Append("tresenKubun                 = ?:@004tresenKubun       AND ")
        sql.Append("chokyoDate                  = ?:@005chokyoDate        AND ")
        sql.Append("chokyoTime                  = ?:@006chokyoTime        AND ")
        sql.Append("kettoNum                    = ?:@007kettoNum              ")

        selectHANRO = sql.ToString()

        sql = New Text.StringBuilder()

        ' Same six-column race key and @004 to @009 labels as RACE.
        sql.Append("Select makeDate from BATAIJYU where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectBATAIJYU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Has no raceNum condition; after the five day-level columns it filters on happyoTime and
        ' henkoID, labelled @009 and @010, so the same label numbers mean different columns than
        ' they do in the race-keyed statements above.
        sql.Append("Select makeDate from TENKO_BABA where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("happyoTime                  = ?:@009happyoTime        AND ")
        sql.Append("henkoID                     = ?:@010henkoID               ")

        selectTENKO_BABA = sql.ToString()

        sql = New Text.StringBuilder()

        ' Like UMA_RACE, umaban is labelled @011 directly after raceNum at @009, with no @010 in
        ' this clause.
        sql.Append("Select makeDate from TORIKESI_JYOGAI where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("umaban                      = ?:@011umaban                ")

        selectTORIKESI_JYOGAI = sql.ToString()

        sql = New Text.StringBuilder()

        ' Adds happyoTime as @010 and umaban as @011 to the race key, so a separate row can match
        ' for each announcement time and horse number of the same race.
        sql.Append("Select makeDate from KISYU_CHANGE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("happyoTime                  = ?:@010happyoTime        AND ")
        sql.Append("umaban                      = ?:@011umaban                ")

        selectKISYU_CHANGE = sql.ToString()

        sql = New Text.StringBuilder()

        ' HASSOU_JIKOKU_CHANGE and COURSE_CHANGE have identical clauses: the race key plus
        ' happyoTime as @010.
        sql.Append("Select makeDate from HASSOU_JIKOKU_CHANGE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("happyoTime                  = ?:@010happyoTime            ")

        selectHASSOU_JIKOKU_CHANGE = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from COURSE_CHANGE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("happyoTime                  = ?:@010happyoTime            ")

        selectCOURSE_CHANGE = sql.ToString()

        sql = New Text.StringBuilder()

        ' Same six-column race key and labels as RACE and HARAI.
        sql.Append("Select makeDate from MINING where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum               ")

        selectMINING = sql.ToString()

        sql = New Text.StringBuilder()

        ' Stops at nichiji with no raceNum, so it matches on year, monthDay, jyoCD, kaiji and
        ' nichiji only; five conditions, the last of which carries the trailing spaces instead of
        ' "AND ".
        sql.Append("Select makeDate from SCHEDULE where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji               ")

        selectSCHEDULE = sql.ToString()

        sql = New Text.StringBuilder()

        ' The JODDS statements add happyoTime to the ODDS shape: the head clause is the race key
        ' labelled @004 to @009 plus happyoTime as @010.
        sql.Append("Select makeDate from JODDS_TANPUKUWAKU_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("happyoTime                  = ?:@010happyoTime            ")

        selectJODDS_TANPUKUWAKU_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        ' In the detail clause happyoTime takes @008 and umaban moves to @009, one step later than
        ' in ODDS_TANPUKU, because of the added condition.
        sql.Append("Select makeDate from JODDS_TANPUKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("happyoTime                  = ?:@008happyoTime        AND ")
        sql.Append("umaban                      = ?:@009umaban                ")

        selectJODDS_TANPUKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' The race key at @002 to @007, happyoTime at @008 and kumi at @009, matching the label
        ' layout of JODDS_UMAREN below.
        sql.Append("Select makeDate from JODDS_WAKU where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("happyoTime                  = ?:@008happyoTime        AND ")
        sql.Append("kumi                        = ?:@009kumi                  ")

        selectJODDS_WAKU = sql.ToString()

        sql = New Text.StringBuilder()

        ' Head of the JODDS_UMAREN pair, built the same way as JODDS_TANPUKUWAKU_HEAD.
        sql.Append("Select makeDate from JODDS_UMAREN_HEAD where ")
        sql.Append("year                        = ?:@004year              AND ")
        sql.Append("monthDay                    = ?:@005monthDay          AND ")
        sql.Append("jyoCD                       = ?:@006jyoCD             AND ")
        sql.Append("kaiji                       = ?:@007kaiji             AND ")
        sql.Append("nichiji                     = ?:@008nichiji           AND ")
        sql.Append("raceNum                     = ?:@009raceNum           AND ")
        sql.Append("happyoTime                  = ?:@010happyoTime            ")

        selectJODDS_UMAREN_HEAD = sql.ToString()

        sql = New Text.StringBuilder()

        sql.Append("Select makeDate from JODDS_UMAREN where ")
        sql.Append("year                        = ?:@002year              AND ")
        sql.Append("monthDay                    = ?:@003monthDay          AND ")
        sql.Append("jyoCD                       = ?:@004jyoCD             AND ")
        sql.Append("kaiji                       = ?:@005kaiji             AND ")
        sql.Append("nichiji                     = ?:@006nichiji           AND ")
        sql.Append("raceNum                     = ?:@007raceNum           AND ")
        sql.Append("happyoTime                  = ?:@008happyoTime        AND ")
        sql.Append("kumi                        = ?:@009kumi                  ")

        selectJODDS_UMAREN = sql.ToString()

        sql = New Text.StringBuilder()

        ' Three conditions with labels @004, @008 and @011; the gaps between them again show the
        ' numbers are not clause positions. Every condition is an equality, so a value bound as
        ' SQL NULL makes that comparison unknown and no row is returned, rather than the condition
        ' being skipped.
        sql.Append("Select makeDate from SALE where ")
        sql.Append("kettoNum                    = ?:@004kettoNum          AND ")
        sql.Append("saleCode                    = ?:@008saleCode          AND ")
        sql.Append("fromDate                    = ?:@011fromDate              ")

        selectSALE = sql.ToString()

        sql = New Text.StringBuilder()

        ' The last statement built: one kettoNum condition labelled @004, the same shape as UMA
        ' and SANKU. Any new statement added after this point needs its own fresh builder and its
        ' own field assignment like the ones above.
        sql.Append("Select makeDate from BAMEIORIGIN where ")
        sql.Append("kettoNum                    = ?:@004kettoNum              ")

        selectBAMEIORIGIN = sql.ToString()

    End Sub
End Class
