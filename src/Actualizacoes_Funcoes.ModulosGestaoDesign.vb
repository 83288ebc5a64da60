Partial Public Class Actualizacoes_Funcoes



    ''' <summary>
    ''' Fills two targets, 1632 and 1631, with the same two nine-module series that every method in
    ''' this file uses. In each method the higher target number gets the 5010–5018 series and the
    ''' lower one gets 5001–5009.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoProducaoMetalomeContQualidade()
        ' Each call places one module at one position. The first argument names the target, the
        ' second is the position (1 to 9), and the fifth is the hours. The module is given by its
        ' internal code, which DaIDModuloPeloCodigoInterno turns into an ID before the insert
        ' runs, so 5010 is a code, not a row ID.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Only position 1 takes 27 hours; positions 2 to 9 take 24, so a full block totals 27 + 8
        ' × 24 = 219 hours. The sixth argument is 1 and the three text arguments are empty in
        ' every call of this file.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        ' DaIDModuloPeloCodigoInterno is called again for every insert, so this method does 18
        ' lookups. Nothing here checks what a lookup returns; the value goes straight into
        ' InsereModuloComMatriz as its seventh argument.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' This method reads nothing before it inserts. Each statement calls InsereModuloComMatriz
        ' with no condition, so any test for a module already sitting at a position would have to
        ' be inside that method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        ' The statements run strictly in order with no error handling here. If one call throws,
        ' the rest of this method does not run, and the targets keep only the positions placed
        ' before the failure.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Position 9 ends the upper block. Target 1632 has now had nine inserts totalling 219
        ' hours, and the next statement moves to the lower target.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1632, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' This block uses the lower series: position n takes internal code 5000 + n (1 → 5001, 9 →
        ' 5009). The block above uses 5009 + n (1 → 5010, 9 → 5018). Changing a position without
        ' its code breaks that one-to-one pairing.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Target 1631 is exactly one below 1632. Every pair in this file keeps that gap of one
        ' between its two targets.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        ' At every position the upper code is the lower code plus 9. Here position 5 pairs 5014
        ' above with 5005 below, so a change to either series must keep that offset to keep the
        ' blocks aligned.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        ' Each call passes only literal values, so there is no shared state between statements.
        ' Reordering positions 2 to 9 would change the order of the inserts but not the values
        ' passed.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' This is the last call of the method: 18 inserts and 438 hours, 219 per target. The lower
        ' codes 5001–5009 and the upper codes 5010–5018 never overlap, so no target gets the same
        ' code twice from this method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1631, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Same two series and hours as the first method, applied to 1376 (codes 5010–5018) and 1375
    ''' (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDesignDesignEquipamento()
        ' Only the first argument differs from the first method's upper block. Target 1376
        ' therefore gets the same codes, in the same positions and with the same hours, as 1632.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Because the shared series is written out in full in each method, a change to one
        ' position's code or hours must be made by hand in all eight methods to keep them equal.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Position 9 with code 5018 ends the 1376 block. Nine statements cover positions 1 to 9
        ' with no gap and no repeat.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1376, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 1375: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Codes are looked up again here, not reused from another method. Nothing is cached in
        ' this file, so each method can run on its own in any order relative to the others.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' In the lower block a code read from any line gives its position: subtract 5000, so 5006
        ' sits at 6.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' After this call 1375 holds nine positions and 219 hours. The method returns nothing, so
        ' a caller gets no result to check.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1375, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub


    ''' <summary>
    ''' Same two series and hours, applied to 278 (codes 5010–5018) and 277 (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDeGestao()
        ' Targets 278 and 277 are much lower numbers than the rest of this file, but the rule is
        ' the same: the larger one, 278, gets the series starting at 5010.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' The hours belong to the position's statement, not to the code. Moving code 5010 to this
        ' line without also changing the hours would give it 24 instead of 27.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Position 9 with code 5018: 5018 minus 9 is 5009, the upper offset, still holding on the
        ' last line.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(278, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 277: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Compared with the lower block for 1631, this block should differ only in its first
        ' argument. That makes line-by-line comparison the quickest check after an edit.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' No argument here depends on the result of an earlier call, so the lower block does not
        ' rely on the upper block having run first.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' This method ends after 18 calls. Every method in the file has that count except the one
        ' that also fills 1399, which has 24.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(277, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub


    ''' <summary>
    ''' Same two series and hours, applied to 585 (codes 5010–5018) and 584 (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoGestaoProgramacaoSistemasInformaticos()
        ' No target number appears in more than one method. Across the file the methods touch 17
        ' distinct targets: eight pairs plus 1399.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Every method is Public Shared and takes no parameters. Calling one always runs its full
        ' fixed set of inserts, and the caller cannot choose the targets or the codes.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Running this method twice issues the same eighteen calls again. What that does to
        ' placements already present depends entirely on InsereModuloComMatriz.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(585, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 584: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Only position 1 of each block is raised to 27 hours. The lower series for 584 therefore
        ' totals 27 + 8 × 24 = 219, the same as its upper partner 585.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' Position 6 of 584 takes code 5006 at 24 hours, the same values 1631, 1375, 277, 1535,
        ' 1395, 1730 and 384 receive at this position.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Code 5009 is the top of the lower series and one below 5010, where the upper series
        ' starts. Together the two series cover 5001 to 5018 with no gaps.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(584, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Same two series and hours, applied to 1536 (codes 5010–5018) and 1535 (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDeRecepcao()
        ' As in every method, the upper block for 1536 runs before its lower partner 1535. Nothing
        ' passed to the lower calls depends on that order.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Each code from 5001 to 5018 is used once in each of the eight methods. So code 5014,
        ' placed here at position 5, is inserted eight times across the file, each time on a
        ' different target.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' After position 9, target 1536 holds the complete upper series. The lookups for its codes
        ' are the same ones the other methods make.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1536, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 1535: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' The lower block for 1535 starts again at position 1, with 27 hours. Positions are
        ' counted separately for each target, not across the method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' Position 6 of 1535, with code 5006. If DaIDModuloPeloCodigoInterno throws for a code,
        ' every later statement in this method is skipped, including the rest of this block.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' This ends the 1536/1535 pair: 18 inserts, 438 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1535, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Unlike the other methods, this one fills three targets: 1396 and 1395 with the usual two
    ''' series, and 1399 with its own six-module block in between.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDesignGrafico()
        ' This upper block for 1396 is the first of three blocks here. The sequence is 1396, then
        ' 1399, then 1395, so the odd target sits between the two members of the pair.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Position 5 of 1396 with code 5014 and 24 hours, matching the upper block in every other
        ' method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' After position 9, target 1396 has its 219 hours. The next statement switches to 1399,
        ' which is three above 1396, not next to it like the pair members.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1396, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' This block breaks the pattern of the other courses. It has six positions, not nine,
        ' every one at 36 hours, for a total of 6 × 36 = 216 hours, against 219 for the
        ' nine-module blocks. Its internal codes run 4337 to 4342 and come from neither shared
        ' series.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' For 1399 the code is 4336 plus the position, so position 2 gets 4338 and position 6 gets
        ' 4342. These codes appear nowhere else in the file.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        ' No position in this block is weighted differently: position 1 and position 4 both take
        ' 36 hours. In the nine-module blocks, by contrast, position 1 gets 3 hours more.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        ' Last call for 1399. Positions 7 to 9 are never passed for this target, so it gets six
        ' inserts only.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1399, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' Same lower series and hours as the other methods: 27 at position 1, 24 for positions 2
        ' to 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' The lower block for 1395 follows the 1399 block. With it this method totals 9 + 6 + 9 =
        ' 24 calls and 219 + 216 + 219 = 654 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' Position 6 of 1395 with code 5006 at 24 hours. Nothing from the 1399 block above changes
        ' the arguments here.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' This closes the only method with three targets, the only use of 36 hours and the only
        ' codes outside 5001–5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1395, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Same two series and hours, applied to 1731 (codes 5010–5018) and 1730 (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoServicosJuridicos()
        ' Upper block for 1731, the larger number of the 1731/1730 pair, so it takes the 5010
        ' series.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Position 5, code 5014, 24 hours. The literal hour values 27 and 24 are written into each
        ' call, so changing the hour scheme means editing every line that uses them.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Position 9 with code 5018 ends the upper block for 1731.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1731, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 1730: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Lower block for 1730. Its calls match the other lower blocks position for position; only
        ' the target number differs.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' Position 6 takes code 5006. Any reordering should keep each position paired with its
        ' code and its hours on the same line.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' End of the 1731/1730 method: 18 calls, 438 hours, with no result returned.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1730, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub


    ''' <summary>
    ''' Same two series and hours, applied to 385 (codes 5010–5018) and 384 (codes 5001–5009).
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoInstalacoesElectricas()
        ' The last method follows the same pair rule: 385 is the larger number and gets codes 5010
        ' to 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        ' Position 5 of 385, with code 5014 and 24 hours. Each lookup here is independent of the
        ' earlier methods, since no value carries over between them.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Position 9 with code 5018 ends the last upper block in the file.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(385, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Lower series for 384: position n gets code 5000 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Lower block for 384, starting with position 2 after the 27-hour position 1 above. The
        ' positions continue to 9 with no gap.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        ' Position 6 with code 5006. Across all eight methods this pairing appears once in each
        ' lower block.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Final call of the file: 384 at position 9 with code 5009 and 24 hours. The eight methods
        ' together make 8 × 18 + 6 = 150 insert calls totalling 8 × 438 + 216 = 3720 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(384, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

End Class
