' Builds the text of parameterised DELETE statements, one per table, and stores each finished
' string in its own deleteXXX member of clsSql so that later code can run it without rebuilding
' the SQL. System.Text is imported for StringBuilder. Every statement is assembled the same way. A
' fresh builder receives "delete from <table> " and then " where ". Then comes one "column =
' ?:@NNNcolumn" condition per key column, joined by AND, and ToString copies the result into the
' member. No database is touched here, so this method must have run before any caller reads one of
' these members; running it again rebuilds identical text.
Imports System.Text

Partial Public Class clsSql

    ' delete
    Public Sub initDeleteSql()

        ' The first builder is declared with Dim. Each later block reassigns the same variable
        ' with New instead of declaring a second one, because the name already exists in this
        ' scope.
        Dim sbDelete As New StringBuilder

        ' The table name carries a trailing space, and the next piece starts with a space, giving
        ' "delete from TOKU_RACE  where ". The doubled space is harmless to SQL. Dropping both
        ' spaces would produce "TOKU_RACEwhere", which no longer parses.
        sbDelete.Append("delete from TOKU_RACE ")
        sbDelete.Append(" where ")
        ' Each condition is the column name padded to a fixed width, then "= ?", then a ":@" tag
        ' made of a three-digit number and the column name, then padding and "AND ". The padding
        ' only aligns the source text and adds whitespace to the SQL. No row value is written into
        ' the text; the ? marks where a value is supplied when the statement runs.
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        ' The last condition ends in padding instead of AND. If a key column is added after
        ' raceNum, this line must gain "AND " or the two conditions run together without an
        ' operator. If raceNum is removed, the new last line must lose its "AND " or the statement
        ' ends on a dangling AND.
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        ' ToString copies the builder's current content into a new immutable String. Later work on
        ' any builder cannot change the stored text. The order of the ? marks is fixed here: year
        ' first, raceNum sixth and last.
        Me.deleteTOKU_RACE = sbDelete.ToString

        ' A new builder is needed because Append only adds to the end. Reusing the old builder
        ' would prefix this statement with the whole TOKU_RACE text, giving two "delete from"
        ' clauses in one string.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from TOKU ")
        sbDelete.Append(" where ")
        ' TOKU's tags run from @002 to @008, while TOKU_RACE tagged the same columns @004 to @009.
        ' The same column carries a different tag number in different statements, so when editing,
        ' copy a tag from the statement it belongs to rather than from a neighbour.
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        ' num is the seventh key column here. A row is removed only when all seven columns equal
        ' their supplied values; a row that differs only in num survives.
        sbDelete.Append("num                          = ?:@008num                          ")
        Me.deleteTOKU = sbDelete.ToString

        ' RACE uses exactly the same six conditions and tags (@004 to @009) as TOKU_RACE; the text
        ' differs only in the table name.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from RACE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteRACE = sbDelete.ToString

        sbDelete = New StringBuilder
        sbDelete.Append("delete from UMA_RACE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        ' UMA_RACE extends the six-column pattern with umaban @011 and kettoNum @012. The tag
        ' numbers jump from @009 to @011, so tags within one statement need not be consecutive.
        ' The ? order is year, monthDay, jyoCD, kaiji, nichiji, raceNum, umaban, kettoNum.
        sbDelete.Append("umaban                       = ?:@011umaban                      AND ")
        sbDelete.Append("kettoNum                     = ?:@012kettoNum                     ")
        Me.deleteUMA_RACE = sbDelete.ToString

        ' HARAI is keyed by the six columns year through raceNum, with tags @004 to @009.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HARAI ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteHARAI = sbDelete.ToString

        ' HYOSU repeats the same six conditions as HARAI under its own table name.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteHYOSU = sbDelete.ToString

        ' HYOSU_TANPUKU follows the @002 numbering used by TOKU and adds umaban as its seventh
        ' key, tagged @008.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_TANPUKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("umaban                       = ?:@008umaban                       ")
        Me.deleteHYOSU_TANPUKU = sbDelete.ToString

        ' HYOSU_WAKU uses kumi, not umaban, as its seventh key, again tagged @008 after the six
        ' columns tagged @002 to @007.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_WAKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteHYOSU_WAKU = sbDelete.ToString

        ' HYOSU_UMARENWIDE has the same seven conditions as HYOSU_WAKU. Each table's text is built
        ' independently, so a change to the kumi condition must be repeated in every block that
        ' has one.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_UMARENWIDE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteHYOSU_UMARENWIDE = sbDelete.ToString

        ' HYOSU_UMATAN is another seven-condition statement ending in kumi @008.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_UMATAN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteHYOSU_UMATAN = sbDelete.ToString

        ' HYOSU_SANREN matches HYOSU_UMATAN's conditions apart from the table name.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_SANREN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteHYOSU_SANREN = sbDelete.ToString

        ' HYOSU2 returns to the six-condition form tagged @004 to @009, like HYOSU.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU2 ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteHYOSU2 = sbDelete.ToString

        ' HYOSU_SANRENTAN ends in kumi @008, like the other HYOSU_ tables keyed by kumi.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HYOSU_SANRENTAN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteHYOSU_SANRENTAN = sbDelete.ToString

        ' Each _HEAD table in this method is keyed by the six columns tagged @004 to @009. Its
        ' table without _HEAD adds umaban or kumi and is numbered from @002. Each statement names
        ' only its own table, so clearing both a _HEAD table and its sibling takes two statements.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_TANPUKUWAKU_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_TANPUKUWAKU_HEAD = sbDelete.ToString

        sbDelete = New StringBuilder
        ' ODDS_TANPUKU is keyed by the six columns plus umaban @008, like HYOSU_TANPUKU.
        sbDelete.Append("delete from ODDS_TANPUKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("umaban                       = ?:@008umaban                       ")
        Me.deleteODDS_TANPUKU = sbDelete.ToString

        sbDelete = New StringBuilder
        ' ODDS_WAKU is keyed by the six columns plus kumi @008.
        sbDelete.Append("delete from ODDS_WAKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_WAKU = sbDelete.ToString

        ' ODDS_UMAREN_HEAD has the six conditions tagged @004 to @009.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_UMAREN_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_UMAREN_HEAD = sbDelete.ToString

        ' ODDS_UMAREN adds kumi, so one execution removes at most the rows for one kumi value
        ' under the given six columns.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_UMAREN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_UMAREN = sbDelete.ToString

        ' ODDS_WIDE_HEAD follows the same six-condition _HEAD form.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_WIDE_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_WIDE_HEAD = sbDelete.ToString

        ' ODDS_WIDE has seven conditions, ending in kumi @008.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_WIDE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_WIDE = sbDelete.ToString

        ' ODDS_UMATAN_HEAD has the six-condition _HEAD form tagged @004 to @009.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_UMATAN_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_UMATAN_HEAD = sbDelete.ToString

        ' ODDS_UMATAN has seven conditions, ending in kumi @008.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_UMATAN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_UMATAN = sbDelete.ToString

        ' ODDS_SANREN_HEAD has the six-condition _HEAD form.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_SANREN_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_SANREN_HEAD = sbDelete.ToString

        ' ODDS_SANREN has seven conditions, ending in kumi @008.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_SANREN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_SANREN = sbDelete.ToString

        ' ODDS_SANRENTAN_HEAD has the six-condition _HEAD form.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_SANRENTAN_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteODDS_SANRENTAN_HEAD = sbDelete.ToString

        ' ODDS_SANRENTAN has seven conditions, ending in kumi @008; it is the last of the ODDS_
        ' statements.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from ODDS_SANRENTAN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("kumi                         = ?:@008kumi                         ")
        Me.deleteODDS_SANRENTAN = sbDelete.ToString

        ' UMA has a single condition, so every row whose kettoNum equals the supplied value is
        ' removed. With only one ? there is no ordering to keep, and no trailing AND is needed.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from UMA ")
        sbDelete.Append(" where ")
        sbDelete.Append("kettoNum                     = ?:@004kettoNum                     ")
        Me.deleteUMA = sbDelete.ToString

        ' KISYU is keyed by kisyuCode alone, tagged @004.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from KISYU ")
        sbDelete.Append(" where ")
        sbDelete.Append("kisyuCode                    = ?:@004kisyuCode                    ")
        Me.deleteKISYU = sbDelete.ToString

        ' KISYU_SEISEKI adds num to kisyuCode, with tags @002 and @003. Unlike KISYU, one
        ' execution removes only the rows for one num under that kisyuCode.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from KISYU_SEISEKI ")
        sbDelete.Append(" where ")
        sbDelete.Append("kisyuCode                    = ?:@002kisyuCode                   AND ")
        sbDelete.Append("num                          = ?:@003num                          ")
        Me.deleteKISYU_SEISEKI = sbDelete.ToString

        ' CHOKYO mirrors KISYU: one condition on chokyosiCode, tagged @004.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from CHOKYO ")
        sbDelete.Append(" where ")
        sbDelete.Append("chokyosiCode                 = ?:@004chokyosiCode                 ")
        Me.deleteCHOKYO = sbDelete.ToString

        ' CHOKYO_SEISEKI mirrors KISYU_SEISEKI: chokyosiCode @002 then num @003.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from CHOKYO_SEISEKI ")
        sbDelete.Append(" where ")
        sbDelete.Append("chokyosiCode                 = ?:@002chokyosiCode                AND ")
        sbDelete.Append("num                          = ?:@003num                          ")
        Me.deleteCHOKYO_SEISEKI = sbDelete.ToString

        ' SEISAN has one condition on breederCode.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from SEISAN ")
        sbDelete.Append(" where ")
        sbDelete.Append("breederCode                  = ?:@004breederCode                  ")
        Me.deleteSEISAN = sbDelete.ToString

        ' BANUSI has one condition on banusiCode.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from BANUSI ")
        sbDelete.Append(" where ")
        sbDelete.Append("banusiCode                   = ?:@004banusiCode                   ")
        Me.deleteBANUSI = sbDelete.ToString

        ' HANSYOKU has one condition on hansyokuNum.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from HANSYOKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("hansyokuNum                  = ?:@004hansyokuNum                  ")
        Me.deleteHANSYOKU = sbDelete.ToString

        ' SANKU's condition text is the same as UMA's (kettoNum @004); only the table differs.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from SANKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("kettoNum                     = ?:@004kettoNum                     ")
        Me.deleteSANKU = sbDelete.ToString

        ' RECORD puts recInfoKubun first, so the six columns shared with other tables shift to
        ' @005 to @010 and are the second to seventh ? marks, not the first to sixth. The tags
        ' then go @011 tokuNum, @014, @015, skipping @012 and @013. There are ten conditions in
        ' all.
        sbDelete = New StringBuilder
        sbDelete.Append("delete from RECORD ")
        sbDelete.Append(" where ")
        sbDelete.Append("recInfoKubun                 = ?:@004recInfoKubun                AND ")
        sbDelete.Append("year                         = ?:@005year                        AND ")
        sbDelete.Append("monthDay                     = ?:@006monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@007jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@008kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@009nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@010raceNum                     AND ")
        sbDelete.Append("tokuNum                      = ?:@011tokuNum                     AND ")
        sbDelete.Append("syubetuCD_TrackCD            = ?:@014syubetuCD_TrackCD           AND ")
        ' kyori is the tenth and last condition, so it has no AND; a row must match all ten values
        ' to be removed.
        sbDelete.Append("kyori                        = ?:@015kyori                        ")
        Me.deleteRECORD = sbDelete.ToString

        sbDelete = New StringBuilder
        ' HANRO has no year or monthDay columns. It is keyed by tresenKubun, chokyoDate,
        ' chokyoTime and kettoNum, tagged @004 to @007, in that ? order.
        sbDelete.Append("delete from HANRO ")
        sbDelete.Append(" where ")
        sbDelete.Append("tresenKubun                  = ?:@004tresenKubun                 AND ")
        sbDelete.Append("chokyoDate                   = ?:@005chokyoDate                  AND ")
        sbDelete.Append("chokyoTime                   = ?:@006chokyoTime                  AND ")
        sbDelete.Append("kettoNum                     = ?:@007kettoNum                     ")
        Me.deleteHANRO = sbDelete.ToString

        sbDelete = New StringBuilder
        ' BATAIJYU uses the six-column form tagged @004 to @009.
        sbDelete.Append("delete from BATAIJYU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteBATAIJYU = sbDelete.ToString

        sbDelete = New StringBuilder
        ' TENKO_BABA has no raceNum condition. After nichiji it uses happyoTime and henkoID, and
        ' here @009 tags happyoTime, whereas elsewhere in this method @009 tags raceNum. The tag
        ' number alone does not identify a column across statements.
        sbDelete.Append("delete from TENKO_BABA ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("happyoTime                   = ?:@009happyoTime                  AND ")
        sbDelete.Append("henkoID                      = ?:@010henkoID                      ")
        Me.deleteTENKO_BABA = sbDelete.ToString

        sbDelete = New StringBuilder
        ' TORIKESI_JYOGAI adds umaban after raceNum, tagged @011 as in UMA_RACE, so @010 does not
        ' appear in this statement.
        sbDelete.Append("delete from TORIKESI_JYOGAI ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("umaban                       = ?:@011umaban                       ")
        Me.deleteTORIKESI_JYOGAI = sbDelete.ToString

        sbDelete = New StringBuilder
        ' KISYU_CHANGE has eight conditions: the six columns, then happyoTime @010, then umaban
        ' @011. happyoTime comes before umaban in the ? order.
        sbDelete.Append("delete from KISYU_CHANGE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@010happyoTime                  AND ")
        sbDelete.Append("umaban                       = ?:@011umaban                       ")
        Me.deleteKISYU_CHANGE = sbDelete.ToString

        sbDelete = New StringBuilder
        ' HASSOU_JIKOKU_CHANGE adds happyoTime @010 to the six columns, with seven conditions and
        ' no umaban.
        sbDelete.Append("delete from HASSOU_JIKOKU_CHANGE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@010happyoTime                   ")
        Me.deleteHASSOU_JIKOKU_CHANGE = sbDelete.ToString

        sbDelete = New StringBuilder
        ' COURSE_CHANGE uses the same seven conditions as HASSOU_JIKOKU_CHANGE.
        sbDelete.Append("delete from COURSE_CHANGE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@010happyoTime                   ")
        Me.deleteCOURSE_CHANGE = sbDelete.ToString

        sbDelete = New StringBuilder
        ' MINING uses the six-column form tagged @004 to @009.
        sbDelete.Append("delete from MINING ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                      ")
        Me.deleteMINING = sbDelete.ToString

        sbDelete = New StringBuilder
        ' SCHEDULE stops at nichiji and has no raceNum. One execution removes every row sharing
        ' the supplied year, monthDay, jyoCD, kaiji and nichiji values.
        sbDelete.Append("delete from SCHEDULE ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                      ")
        Me.deleteSCHEDULE = sbDelete.ToString

        sbDelete = New StringBuilder
        ' JODDS_TANPUKUWAKU_HEAD is the six-column _HEAD form plus happyoTime @010. The wider
        ' padding after the last tag adds whitespace only.
        sbDelete.Append("delete from JODDS_TANPUKUWAKU_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@010happyoTime                     ")
        Me.deleteJODDS_TANPUKUWAKU_HEAD = sbDelete.ToString

        sbDelete = New StringBuilder
        ' JODDS_TANPUKU starts at @002, places happyoTime @008 between raceNum and umaban, and
        ' ends in umaban @009. There are eight ? marks, in that order.
        sbDelete.Append("delete from JODDS_TANPUKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@008happyoTime                  AND ")
        sbDelete.Append("umaban                       = ?:@009umaban                         ")
        Me.deleteJODDS_TANPUKU = sbDelete.ToString

        sbDelete = New StringBuilder
        ' JODDS_WAKU has the same layout as JODDS_TANPUKU but ends in kumi @009 instead of umaban.
        sbDelete.Append("delete from JODDS_WAKU ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@008happyoTime                  AND ")
        sbDelete.Append("kumi                         = ?:@009kumi                           ")
        Me.deleteJODDS_WAKU = sbDelete.ToString

        sbDelete = New StringBuilder
        ' JODDS_UMAREN_HEAD mirrors JODDS_TANPUKUWAKU_HEAD: the six columns plus happyoTime @010.
        sbDelete.Append("delete from JODDS_UMAREN_HEAD ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@004year                        AND ")
        sbDelete.Append("monthDay                     = ?:@005monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@006jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@007kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@008nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@009raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@010happyoTime                     ")
        Me.deleteJODDS_UMAREN_HEAD = sbDelete.ToString

        sbDelete = New StringBuilder
        ' JODDS_UMAREN mirrors JODDS_WAKU: the six columns, happyoTime @008, then kumi @009.
        sbDelete.Append("delete from JODDS_UMAREN ")
        sbDelete.Append(" where ")
        sbDelete.Append("year                         = ?:@002year                        AND ")
        sbDelete.Append("monthDay                     = ?:@003monthDay                    AND ")
        sbDelete.Append("jyoCD                        = ?:@004jyoCD                       AND ")
        sbDelete.Append("kaiji                        = ?:@005kaiji                       AND ")
        sbDelete.Append("nichiji                      = ?:@006nichiji                     AND ")
        sbDelete.Append("raceNum                      = ?:@007raceNum                     AND ")
        sbDelete.Append("happyoTime                   = ?:@008happyoTime                  AND ")
        sbDelete.Append("kumi                         = ?:@009kumi                         ")
        Me.deleteJODDS_UMAREN = sbDelete.ToString

        sbDelete = New StringBuilder
        ' SALE has three conditions, kettoNum @004, saleCode @008 and fromDate @011, with gaps
        ' between the tag numbers. The ? order is kettoNum, saleCode, fromDate.
        sbDelete.Append("delete from SALE ")
        sbDelete.Append(" where ")
        sbDelete.Append("kettoNum                     = ?:@004kettoNum                    AND ")
        sbDelete.Append("saleCode                     = ?:@008saleCode                    AND ")
        sbDelete.Append("fromDate                     = ?:@011fromDate                       ")
        Me.deleteSALE = sbDelete.ToString

        sbDelete = New StringBuilder
        ' BAMEIORIGIN has one condition on kettoNum tagged @004. Its column padding is a little
        ' narrower than in UMA or SANKU, which changes only whitespace in the SQL.
        sbDelete.Append("delete from BAMEIORIGIN ")
        sbDelete.Append(" where ")
        sbDelete.Append("kettoNum                    = ?:@004kettoNum                        ")
        ' This is the last assignment. When the Sub returns, every deleteXXX member set in this
        ' method holds its finished statement text.
        Me.deleteBAMEIORIGIN = sbDelete.ToString

    End Sub

End Class
