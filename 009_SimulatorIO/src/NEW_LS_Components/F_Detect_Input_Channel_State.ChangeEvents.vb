Option Strict Off
Option Explicit On


Namespace NEW_LS_Components
Partial Public Class F_Detect_Input_Channel_State

    Implements SMSupport.SMQueued

    ''' <summary>
    ''' Runs one change-event cycle for the two channels D11in_State_RIC and D22in_State_VIC. It
    ''' first sets all 28 ChgFlg fields from EvalTrigger and runs 28 RtsRunToCompletion passes. It
    ''' then stores this call's combination values in the ChgFlgLast fields. Next it drains the
    ''' input ports one DecrementInPorts step at a time, giving a combination its own pass when the
    ''' step changes it. It ends with every ChgFlg field False.
    ''' </summary>
    Public Sub RunChangeEvents()
        ' The method passes RtsComplete to every RtsRunToCompletion call but never tests it, so
        ' neither the 28 opening passes nor any If block in the loop depends on what a pass leaves
        ' in it.
        Dim RtsComplete As Boolean
        ' This call's value of each combination, read once before the port loop. These feed
        ' EvalTrigger now and are copied into the ChgFlgLast fields after the first passes, so the
        ' next call compares against them.
        Dim ChgFlgState28Actual As Boolean
        ' Each combination's number ties together six names: its ChgFlg field, its ChgFlgLast
        ' field, its Actual local and its State1, State2 and State3 locals. All are Boolean, so a
        ' typo that crosses two numbers still compiles but makes one combination test against
        ' another's history.
        Dim ChgFlgState20Actual As Boolean
        Dim ChgFlgState22Actual As Boolean
        Dim ChgFlgState19Actual As Boolean
        Dim ChgFlgState2Actual As Boolean
        Dim ChgFlgState15Actual As Boolean
        Dim ChgFlgState24Actual As Boolean
        Dim ChgFlgState18Actual As Boolean
        Dim ChgFlgState4Actual As Boolean
        Dim ChgFlgState8Actual As Boolean
        Dim ChgFlgState9Actual As Boolean
        Dim ChgFlgState7Actual As Boolean
        Dim ChgFlgState10Actual As Boolean
        Dim ChgFlgState5Actual As Boolean
        Dim ChgFlgState13Actual As Boolean
        Dim ChgFlgState1Actual As Boolean
        Dim ChgFlgState21Actual As Boolean
        Dim ChgFlgState23Actual As Boolean
        Dim ChgFlgState25Actual As Boolean
        Dim ChgFlgState12Actual As Boolean
        Dim ChgFlgState27Actual As Boolean
        Dim ChgFlgState11Actual As Boolean
        Dim ChgFlgState3Actual As Boolean
        Dim ChgFlgState6Actual As Boolean
        Dim ChgFlgState14Actual As Boolean
        Dim ChgFlgState16Actual As Boolean
        Dim ChgFlgState26Actual As Boolean
        Dim ChgFlgState17Actual As Boolean

        ' Each combination as read while MaskInPorts(True) is in effect, refreshed on every loop
        ' iteration.
        Dim ChgFlg28State1 As Boolean
        ' VB starts these locals False, but each is assigned before the first If of an iteration
        ' reads it, so that default never reaches a test.
        Dim ChgFlg20State1 As Boolean
        Dim ChgFlg22State1 As Boolean
        Dim ChgFlg19State1 As Boolean
        Dim ChgFlg2State1 As Boolean
        Dim ChgFlg15State1 As Boolean
        Dim ChgFlg24State1 As Boolean
        Dim ChgFlg18State1 As Boolean
        Dim ChgFlg4State1 As Boolean
        Dim ChgFlg8State1 As Boolean
        Dim ChgFlg9State1 As Boolean
        Dim ChgFlg7State1 As Boolean
        Dim ChgFlg10State1 As Boolean
        Dim ChgFlg5State1 As Boolean
        Dim ChgFlg13State1 As Boolean
        Dim ChgFlg1State1 As Boolean
        Dim ChgFlg21State1 As Boolean
        Dim ChgFlg23State1 As Boolean
        Dim ChgFlg25State1 As Boolean
        Dim ChgFlg12State1 As Boolean
        Dim ChgFlg27State1 As Boolean
        Dim ChgFlg11State1 As Boolean
        Dim ChgFlg3State1 As Boolean
        Dim ChgFlg6State1 As Boolean
        Dim ChgFlg14State1 As Boolean
        Dim ChgFlg16State1 As Boolean
        Dim ChgFlg26State1 As Boolean
        Dim ChgFlg17State1 As Boolean

        ' Each combination as read after MaskInPorts(False), refreshed on every loop iteration.
        Dim ChgFlg28State2 As Boolean
        ' The State2 expressions equal the State1 ones term for term, so a block can fire only
        ' when the MaskInPorts switch changes what GetLatchedValue returns for at least one
        ' channel.
        Dim ChgFlg20State2 As Boolean
        Dim ChgFlg22State2 As Boolean
        Dim ChgFlg19State2 As Boolean
        Dim ChgFlg2State2 As Boolean
        Dim ChgFlg15State2 As Boolean
        Dim ChgFlg24State2 As Boolean
        Dim ChgFlg18State2 As Boolean
        Dim ChgFlg4State2 As Boolean
        Dim ChgFlg8State2 As Boolean
        Dim ChgFlg9State2 As Boolean
        Dim ChgFlg7State2 As Boolean
        Dim ChgFlg10State2 As Boolean
        Dim ChgFlg5State2 As Boolean
        Dim ChgFlg13State2 As Boolean
        Dim ChgFlg1State2 As Boolean
        Dim ChgFlg21State2 As Boolean
        Dim ChgFlg23State2 As Boolean
        Dim ChgFlg25State2 As Boolean
        Dim ChgFlg12State2 As Boolean
        Dim ChgFlg27State2 As Boolean
        Dim ChgFlg11State2 As Boolean
        Dim ChgFlg3State2 As Boolean
        Dim ChgFlg6State2 As Boolean
        Dim ChgFlg14State2 As Boolean
        Dim ChgFlg16State2 As Boolean
        Dim ChgFlg26State2 As Boolean
        Dim ChgFlg17State2 As Boolean

        ' Snapshot of the ChgFlg fields taken at the top of each iteration, before any If block
        ' below rewrites them.
        Dim ChgFlg28State3 As Boolean
        ' State3 copies fields rather than readings, so it carries forward whatever flags the
        ' opening passes or the previous iteration left behind.
        Dim ChgFlg20State3 As Boolean
        Dim ChgFlg22State3 As Boolean
        Dim ChgFlg19State3 As Boolean
        Dim ChgFlg2State3 As Boolean
        Dim ChgFlg15State3 As Boolean
        Dim ChgFlg24State3 As Boolean
        Dim ChgFlg18State3 As Boolean
        Dim ChgFlg4State3 As Boolean
        Dim ChgFlg8State3 As Boolean
        Dim ChgFlg9State3 As Boolean
        Dim ChgFlg7State3 As Boolean
        Dim ChgFlg10State3 As Boolean
        Dim ChgFlg5State3 As Boolean
        Dim ChgFlg13State3 As Boolean
        Dim ChgFlg1State3 As Boolean
        Dim ChgFlg21State3 As Boolean
        Dim ChgFlg23State3 As Boolean
        Dim ChgFlg25State3 As Boolean
        Dim ChgFlg12State3 As Boolean
        Dim ChgFlg27State3 As Boolean
        Dim ChgFlg11State3 As Boolean
        Dim ChgFlg3State3 As Boolean
        Dim ChgFlg6State3 As Boolean
        Dim ChgFlg14State3 As Boolean
        Dim ChgFlg16State3 As Boolean
        Dim ChgFlg26State3 As Boolean
        Dim ChgFlg17State3 As Boolean
        ' The flags follow one fixed order everywhere in this method: 28, 20, 22, 19, 2, 15, 24
        ' and so on. The If blocks in the loop fire in that order, so reordering these lines does
        ' not change which pass runs first; reordering the If blocks does.
        ChgFlgState28Actual = D11in_State_RIC.GetLatchedValue = "ON"
        ' EvalTrigger receives this call's value and the value stored in ChgFlgLast28 at the end
        ' of the previous call. Its result is what the 28 passes below and the first loop
        ' iteration see.
        ChgFlg28 = EvalTrigger(ChgFlgState28Actual, ChgFlgLast28)
        ' Combinations 20, 22 and 17 use the same expression, so within one call they always get
        ' the same Actual value.
        ChgFlgState20Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
        ' On the first call ChgFlgLast20 holds the field's initial value, because this method
        ' writes the ChgFlgLast fields only after the opening passes; the same holds for every
        ' ChgFlgLast field.
        ChgFlg20 = EvalTrigger(ChgFlgState20Actual, ChgFlgLast20)
        ' Same expression as 20 and 17.
        ChgFlgState22Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
        ' 20 and 22 get equal Actual values and store them into ChgFlgLast20 and ChgFlgLast22 at
        ' the same point, so from the second call on EvalTrigger receives identical arguments for
        ' 20, 22 and 17.
        ChgFlg22 = EvalTrigger(ChgFlgState22Actual, ChgFlgLast22)
        ' Both channels OFF. Combinations 19, 21 and 14 share this expression.
        ChgFlgState19Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
        ' Example: RIC "OFF", VIC "OFF" gives True; RIC "OFF", VIC "DISTURBED" gives True And
        ' False = False, so a disturbance on either channel clears 19, 21 and 14.
        ChgFlg19 = EvalTrigger(ChgFlgState19Actual, ChgFlgLast19)
        ' True when either channel is DISTURBED, whatever the other one reports. Combinations 2,
        ' 18, 7, 5, 13 and 16 use this same expression.
        ChgFlgState2Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ' Example: RIC "ON", VIC "DISTURBED" gives False Or True = True; both "DISTURBED" also
        ' gives True. A value other than "DISTURBED" makes its side of the Or False.
        ChgFlg2 = EvalTrigger(ChgFlgState2Actual, ChgFlgLast2)
        ' And binds tighter than Or, so this reads (RIC OFF And VIC ON) Or (RIC ON And VIC OFF),
        ' meaning the channels disagree. Example: RIC "ON", VIC "OFF" gives (False And False) Or
        ' (True And True) = True. If either channel is DISTURBED, both halves are False. VB And
        ' and Or do not short-circuit, so all four reads happen every time.
        ChgFlgState15Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
        ' For ON and OFF inputs, 15 is the exact complement of 4: with RIC and VIC each ON or OFF,
        ' one of the two is True and the other False. Example: ON/OFF gives 15 True and 4 False;
        ' ON/ON gives 15 False and 4 True.
        ChgFlg15 = EvalTrigger(ChgFlgState15Actual, ChgFlgLast15)
        ' Reads RIC only; VIC has no effect on 24, 27, 28 or 26.
        ChgFlgState24Actual = D11in_State_RIC.GetLatchedValue = "OFF"
        ' Example: RIC "OFF", VIC "DISTURBED" gives True here while 2 is True as well, so 24 and
        ' the DISTURBED group can both hold in the same call.
        ChgFlg24 = EvalTrigger(ChgFlgState24Actual, ChgFlgLast24)
        ChgFlgState18Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ' 18 shares 2's expression, so 2, 18, 7, 5, 13 and 16 get equal Actual values every call
        ' and equal ChgFlgLast values after the first call.
        ChgFlg18 = EvalTrigger(ChgFlgState18Actual, ChgFlgLast18)
        ' True when both channels agree on ON or agree on OFF, grouped as (OFF And OFF) Or (ON And
        ' ON). A DISTURBED channel never matches. Combination 1 uses the same expression.
        ChgFlgState4Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
        ' Example: RIC "ON", VIC "ON" gives (False And False) Or (True And True) = True; RIC "ON",
        ' VIC "DISTURBED" gives (False And False) Or (True And False) = False.
        ChgFlg4 = EvalTrigger(ChgFlgState4Actual, ChgFlgLast4)
        ' RIC OFF, VIC ON. Combinations 8, 10 and 3 share this expression.
        ChgFlgState8Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
        ' 8 is True only for OFF/ON, which is one half of 15's Or, so whenever 8 is True, 15 and
        ' 12 are True as well and several of their flags can be set together.
        ChgFlg8 = EvalTrigger(ChgFlgState8Actual, ChgFlgLast8)
        ' RIC ON, VIC OFF. Combinations 9, 11 and 6 share this expression.
        ChgFlgState9Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
        ' Mirror of 8, for ON/OFF. Example: RIC "ON", VIC "OFF" gives True And True = True;
        ' swapping the two channels gives False. Whenever 9 is True, 15 and 12 are True too.
        ChgFlg9 = EvalTrigger(ChgFlgState9Actual, ChgFlgLast9)
        ChgFlgState7Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ChgFlg7 = EvalTrigger(ChgFlgState7Actual, ChgFlgLast7)
        ChgFlgState10Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
        ' 10 repeats 8 exactly, and 3 repeats it again; three flags on one condition mean a single
        ' change into OFF/ON can give three separate passes in one loop iteration.
        ChgFlg10 = EvalTrigger(ChgFlgState10Actual, ChgFlgLast10)
        ChgFlgState5Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ' 5 repeats the DISTURBED test of 2 but keeps its own history field, so its EvalTrigger
        ' result can differ from 2's only while ChgFlgLast5 and ChgFlgLast2 differ, which after
        ' the first call they do not.
        ChgFlg5 = EvalTrigger(ChgFlgState5Actual, ChgFlgLast5)
        ChgFlgState13Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ' 13 is the fifth of the six identical DISTURBED expressions; like the others it stores
        ' its own ChgFlgLast value at the same point, from an equal Actual value.
        ChgFlg13 = EvalTrigger(ChgFlgState13Actual, ChgFlgLast13)
        ChgFlgState1Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
        ChgFlg1 = EvalTrigger(ChgFlgState1Actual, ChgFlgLast1)
        ChgFlgState21Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
        ' 21 repeats 19. The four two-channel cases OFF/OFF, OFF/ON, ON/OFF and ON/ON cannot hold
        ' together, so at most one of 19, 8, 9 and 20 is True in any call.
        ChgFlg21 = EvalTrigger(ChgFlgState21Actual, ChgFlgLast21)
        ' Only RIC being DISTURBED counts here; a DISTURBED VIC leaves 23 and 25 False.
        ChgFlgState23Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED"
        ' Example: RIC "ON", VIC "DISTURBED" gives 23 False while 2 is True, so 23 and 25 hold in
        ' only a part of the cases that set the DISTURBED group.
        ChgFlg23 = EvalTrigger(ChgFlgState23Actual, ChgFlgLast23)
        ChgFlgState25Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED"
        ' 25 repeats 23. Example: RIC "DISTURBED", VIC "OFF" gives True for both, and also for all
        ' six combinations of the DISTURBED group.
        ChgFlg25 = EvalTrigger(ChgFlgState25Actual, ChgFlgLast25)
        ' Same grouping as combination 15: true when the channels disagree.
        ChgFlgState12Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
        ChgFlg12 = EvalTrigger(ChgFlgState12Actual, ChgFlgLast12)
        ChgFlgState27Actual = D11in_State_RIC.GetLatchedValue = "OFF"
        ' 27 repeats 24. RIC "ON" gives 28 and 26 True and 24 and 27 False; RIC "DISTURBED" gives
        ' all four False, so these four are never True at once.
        ChgFlg27 = EvalTrigger(ChgFlgState27Actual, ChgFlgLast27)
        ChgFlgState11Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
        ChgFlg11 = EvalTrigger(ChgFlgState11Actual, ChgFlgLast11)
        ChgFlgState3Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
        ' 3 repeats 8 and 10; it is read after 11 and before 6, following the fixed order rather
        ' than grouping equal expressions together.
        ChgFlg3 = EvalTrigger(ChgFlgState3Actual, ChgFlgLast3)
        ChgFlgState6Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
        ChgFlg6 = EvalTrigger(ChgFlgState6Actual, ChgFlgLast6)
        ChgFlgState14Actual = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
        ' 14 repeats 19 and 21; if either channel reports something other than "OFF", all three
        ' are False.
        ChgFlg14 = EvalTrigger(ChgFlgState14Actual, ChgFlgLast14)
        ChgFlgState16Actual = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
        ChgFlg16 = EvalTrigger(ChgFlgState16Actual, ChgFlgLast16)
        ChgFlgState26Actual = D11in_State_RIC.GetLatchedValue = "ON"
        ' 26 repeats 28; together with 24 and 27 it reads RIC only, so a call in which only VIC
        ' has changed leaves these four Actual values as they were.
        ChgFlg26 = EvalTrigger(ChgFlgState26Actual, ChgFlgLast26)
        ChgFlgState17Actual = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
        ' 17 is the last EvalTrigger call, so all 28 flags are set before OperatedStates is
        ' cleared and before any pass runs; no pass sees a partly updated set of flags.
        ChgFlg17 = EvalTrigger(ChgFlgState17Actual, ChgFlgLast17)
        ' OperatedStates is cleared once before all 28 passes and is not cleared between them.
        ' Each If block in the loop, by contrast, clears it right before its single pass.
        OperatedStates = ""
        ' One pass per combination, 28 in all. This method leaves the ChgFlg fields unchanged
        ' between these calls, so every pass starts from the same EvalTrigger results, with
        ' several flags possibly True at once.
        RtsRunToCompletion(RtsComplete, True)
        ' The second and later calls see any field the previous pass changed, OperatedStates
        ' included, since nothing between these calls resets it.
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        RtsRunToCompletion(RtsComplete, True)
        ' The 28 calls are written out one by one, so adding or removing a combination means
        ' changing this count by hand, besides its Actual, EvalTrigger, ChgFlgLast, State and If
        ' lines.
        RtsRunToCompletion(RtsComplete, True)
        ' The stored values come from the readings taken before the port loop. A change that
        ' appears only inside the loop below does not reach ChgFlgLast, so the next call's
        ' EvalTrigger compares against these pre-loop readings.
        ChgFlgLast28 = ChgFlgState28Actual
        ' If a pass reads the ChgFlgLast fields, all 28 opening passes saw the previous call's
        ' values, because storing starts only here.
        ChgFlgLast20 = ChgFlgState20Actual
        ChgFlgLast22 = ChgFlgState22Actual
        ChgFlgLast19 = ChgFlgState19Actual
        ChgFlgLast2 = ChgFlgState2Actual
        ChgFlgLast15 = ChgFlgState15Actual
        ChgFlgLast24 = ChgFlgState24Actual
        ChgFlgLast18 = ChgFlgState18Actual
        ChgFlgLast4 = ChgFlgState4Actual
        ChgFlgLast8 = ChgFlgState8Actual
        ChgFlgLast9 = ChgFlgState9Actual
        ChgFlgLast7 = ChgFlgState7Actual
        ChgFlgLast10 = ChgFlgState10Actual
        ChgFlgLast5 = ChgFlgState5Actual
        ChgFlgLast13 = ChgFlgState13Actual
        ChgFlgLast1 = ChgFlgState1Actual
        ChgFlgLast21 = ChgFlgState21Actual
        ChgFlgLast23 = ChgFlgState23Actual
        ChgFlgLast25 = ChgFlgState25Actual
        ChgFlgLast12 = ChgFlgState12Actual
        ChgFlgLast27 = ChgFlgState27Actual
        ChgFlgLast11 = ChgFlgState11Actual
        ChgFlgLast3 = ChgFlgState3Actual
        ChgFlgLast6 = ChgFlgState6Actual
        ChgFlgLast14 = ChgFlgState14Actual
        ChgFlgLast16 = ChgFlgState16Actual
        ChgFlgLast26 = ChgFlgState26Actual
        ChgFlgLast17 = ChgFlgState17Actual
        ' The loop repeats while DecrementInPorts returns True. If it returns False on the first
        ' call, the body never runs and only the final clearing below follows the 28 passes.
        Do While DecrementInPorts()
            ' With masking on, the combinations are read here into State1. After
            ' MaskInPorts(False) they are read again into State2, so each block below can tell
            ' whether the two readings differ.
            MaskInPorts(True)
            ' A channel value other than "ON", "OFF" or "DISTURBED" matches no comparison, so
            ' every combination that reads that channel comes out False in both readings.
            ChgFlg28State1 = D11in_State_RIC.GetLatchedValue = "ON"
            ' Each State1 expression copies its Actual expression; changing a combination's
            ' condition means editing the Actual, State1 and State2 lines alike, or the loop would
            ' test a different condition than EvalTrigger did.
            ChgFlg20State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg22State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg19State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg2State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg15State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg24State1 = D11in_State_RIC.GetLatchedValue = "OFF"
            ChgFlg18State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg4State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg8State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg9State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg7State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg10State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg5State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg13State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg1State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg21State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg23State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED"
            ChgFlg25State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED"
            ChgFlg12State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg27State1 = D11in_State_RIC.GetLatchedValue = "OFF"
            ChgFlg11State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg3State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg6State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg14State1 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg16State1 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg26State1 = D11in_State_RIC.GetLatchedValue = "ON"
            ChgFlg17State1 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ' This is the last MaskInPorts call in each iteration, so the If blocks below, and the
            ' code after the loop, run with masking off.
            MaskInPorts(False)
            ' State2 is read with masking off, so a block fires when its combination holds in this
            ' reading but not in the masked one, and never for the reverse change.
            ChgFlg28State2 = D11in_State_RIC.GetLatchedValue = "ON"
            ChgFlg20State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg22State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg19State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg2State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg15State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg24State2 = D11in_State_RIC.GetLatchedValue = "OFF"
            ChgFlg18State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg4State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg8State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg9State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg7State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg10State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg5State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg13State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg1State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg21State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg23State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED"
            ChgFlg25State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED"
            ChgFlg12State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON" Or D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg27State2 = D11in_State_RIC.GetLatchedValue = "OFF"
            ChgFlg11State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg3State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "ON"
            ChgFlg6State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg14State2 = D11in_State_RIC.GetLatchedValue = "OFF" And D22in_State_VIC.GetLatchedValue = "OFF"
            ChgFlg16State2 = D11in_State_RIC.GetLatchedValue = "DISTURBED" Or D22in_State_VIC.GetLatchedValue = "DISTURBED"
            ChgFlg26State2 = D11in_State_RIC.GetLatchedValue = "ON"
            ChgFlg17State2 = D11in_State_RIC.GetLatchedValue = "ON" And D22in_State_VIC.GetLatchedValue = "ON"
            ' The snapshot matters because every If block below rewrites all 28 flags. Without it,
            ' a block later in the order would test the values left by an earlier block instead of
            ' the values the iteration started with.
            ChgFlg28State3 = ChgFlg28
            ' On the first iteration this snapshot holds the flags as the opening passes left
            ' them; this method does not change them in between, so they are the EvalTrigger
            ' results unless a pass wrote to them.
            ChgFlg20State3 = ChgFlg20
            ChgFlg22State3 = ChgFlg22
            ChgFlg19State3 = ChgFlg19
            ChgFlg2State3 = ChgFlg2
            ChgFlg15State3 = ChgFlg15
            ChgFlg24State3 = ChgFlg24
            ChgFlg18State3 = ChgFlg18
            ChgFlg4State3 = ChgFlg4
            ChgFlg8State3 = ChgFlg8
            ChgFlg9State3 = ChgFlg9
            ChgFlg7State3 = ChgFlg7
            ChgFlg10State3 = ChgFlg10
            ChgFlg5State3 = ChgFlg5
            ChgFlg13State3 = ChgFlg13
            ChgFlg1State3 = ChgFlg1
            ChgFlg21State3 = ChgFlg21
            ChgFlg23State3 = ChgFlg23
            ChgFlg25State3 = ChgFlg25
            ChgFlg12State3 = ChgFlg12
            ChgFlg27State3 = ChgFlg27
            ChgFlg11State3 = ChgFlg11
            ChgFlg3State3 = ChgFlg3
            ChgFlg6State3 = ChgFlg6
            ChgFlg14State3 = ChgFlg14
            ChgFlg16State3 = ChgFlg16
            ChgFlg26State3 = ChgFlg26
            ChgFlg17State3 = ChgFlg17
            ' This block fires only when three things hold: the flag was set as the iteration
            ' began, the combination holds unmasked, and it does not hold masked. Example:
            ' ChgFlg28 True, RIC "OFF" while masked and "ON" unmasked gives True And True And Not
            ' False, so the block fires.
            If ChgFlg28State3 And ChgFlg28State2 And Not ChgFlg28State1 Then
                ' Only the firing combination's flag is True during its pass. Other combinations
                ' that also qualify in this iteration get their own pass in their own block
                ' further down.
                ChgFlg28 = True
                ' Reverse case: RIC "ON" masked and "OFF" unmasked gives State2 False for 28, so
                ' this block stays silent, while 24 and 27 go from False to True and can fire
                ' instead.
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                ' Cleared right before this block's single pass, so the pass starts with an empty
                ' OperatedStates.
                OperatedStates = ""
                ' Exactly one pass per firing block. Blocks that fire in the same iteration each
                ' run their own pass, in the fixed order.
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Combinations 20, 22 and 17 share both their expression and, after the first
            ' iteration, their snapshot. So when one of these blocks fires, the others can fire in
            ' the same iteration, each in its own pass. From the second iteration on, State3
            ' reflects the flags the previous iteration left. If any block fired then, only the
            ' flag of the last block that fired is still True, so at most that one block can pass
            ' its State3 test. If none fired, the flags are unchanged.
            If ChgFlg20State3 And ChgFlg20State2 And Not ChgFlg20State1 Then
                ChgFlg28 = False
                ' Trace: flag 20 set by EvalTrigger, masked RIC "ON" VIC "OFF", unmasked both
                ' "ON": State1 False, State2 True, so the block fires. Blocks 22 and 17 pass the
                ' same test if their flags were set, while 9, 11 and 6 cannot, as their unmasked
                ' reading is False.
                ChgFlg20 = True
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                ' Each block clears OperatedStates again, so whatever an earlier block's pass in
                ' this iteration wrote there is gone when this pass starts.
                OperatedStates = ""
                ' RtsComplete is not checked after the pass, so the later blocks of this iteration
                ' are tested whatever the pass left in it.
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Same test and expression as block 20, so on the first iteration it fires whenever
            ' block 20 does, with its pass running right after.
            If ChgFlg22State3 And ChgFlg22State2 And Not ChgFlg22State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ' Setting 22 True clears flag 20, which block 20 may have just set; when both
                ' fire, only 22 is True after this pass, and the later blocks decide what the next
                ' snapshot sees.
                ChgFlg22 = True
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Example: masked RIC "OFF" VIC "ON", unmasked both "OFF": State1 False, State2 True,
            ' so this fires if flag 19 was set; blocks 21 and 14 test the same change.
            If ChgFlg19State3 And ChgFlg19State2 And Not ChgFlg19State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = True
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Blocks 2, 18, 7, 5, 13 and 16 test the same DISTURBED expression. On the first
            ' iteration, one DISTURBED change can give up to six separate passes, one per block
            ' whose flag EvalTrigger set.
            If ChgFlg2State3 And ChgFlg2State2 And Not ChgFlg2State1 Then
                ' Example: masked "ON"/"ON", unmasked "DISTURBED"/"ON" fires this block. A channel
                ' leaving DISTURBED gives State2 False, so recovery never fires it.
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = True
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' The masked and unmasked readings use the disagree grouping (OFF/ON) Or (ON/OFF). A
            ' change from ON/ON to OFF/ON makes State1 False and State2 True here.
            If ChgFlg15State3 And ChgFlg15State2 And Not ChgFlg15State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ' Example: OFF/ON masked and ON/OFF unmasked keeps both readings True, so a swap
                ' between the two disagreeing cases fires neither 15 nor 12, though it can fire 9,
                ' 11 and 6.
                ChgFlg15 = True
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Depends on RIC alone. A change on VIC by itself cannot fire this block, nor blocks
            ' 27, 28 or 26.
            If ChgFlg24State3 And ChgFlg24State2 And Not ChgFlg24State1 Then
                ' Example: RIC "ON" masked and "OFF" unmasked fires 24 and 27 with any VIC value;
                ' RIC "DISTURBED" changing to "OFF" fires them too.
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = True
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' On the first iteration this fires alongside block 2 for the same change whenever
            ' EvalTrigger set both flags; its pass runs after those of 2, 15 and 24.
            If ChgFlg18State3 And ChgFlg18State2 And Not ChgFlg18State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = True
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Fires on a change into agreement. A change between ON/ON and OFF/OFF leaves both
            ' readings True, so it does not fire.
            If ChgFlg4State3 And ChgFlg4State2 And Not ChgFlg4State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ' Example: masked "DISTURBED"/"ON", unmasked "ON"/"ON" gives State1 False and
                ' State2 True, so this fires, as can 1, 20, 22 and 17 for the same change.
                ChgFlg4 = True
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Example: masked "OFF"/"OFF", unmasked "OFF"/"ON" fires this block if flag 8 is set;
            ' 15, 10, 12 and 3 meet the same test, while 19, 21 and 14 go from True to False and
            ' stay silent.
            If ChgFlg8State3 And ChgFlg8State2 And Not ChgFlg8State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = True
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' ON/OFF counterpart of block 8. A VIC change from "ON" to "OFF" while RIC stays "ON"
            ' fires it, and the same change makes 20's unmasked reading False, so block 20 does
            ' not fire.
            If ChgFlg9State3 And ChgFlg9State2 And Not ChgFlg9State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = True
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Third of the six DISTURBED blocks in order; each of the six clears the other five,
            ' so when all fire only 16, the last of them, stays set unless a later block such as
            ' 26 or 17 fires.
            If ChgFlg7State3 And ChgFlg7State2 And Not ChgFlg7State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = True
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats block 8's test with its own flag; when both fire in one iteration, 10's pass
            ' runs after 8's and after any pass of 7.
            If ChgFlg10State3 And ChgFlg10State2 And Not ChgFlg10State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = True
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' The DISTURBED blocks read equal values, so which of them run depends on their
            ' snapshotted flags alone; their passes run in the order 2, 18, 7, 5, 13, 16.
            If ChgFlg5State3 And ChgFlg5State2 And Not ChgFlg5State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = True
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Fifth DISTURBED block; like the others it fires only on a change into a DISTURBED
            ' state, such as masked "OFF"/"OFF" to unmasked "OFF"/"DISTURBED".
            If ChgFlg13State3 And ChgFlg13State2 And Not ChgFlg13State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = True
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Same test as block 4. If block 4 has already fired and cleared flag 1, this block
            ' still passes, because State3 was taken before block 4 ran.
            If ChgFlg1State3 And ChgFlg1State2 And Not ChgFlg1State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = True
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Like 19 and 14, this fires on a change into OFF/OFF; a change from OFF/OFF to ON/ON
            ' does not fire it, because State2 is then False.
            If ChgFlg21State3 And ChgFlg21State2 And Not ChgFlg21State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = True
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Fires only for RIC becoming DISTURBED between the masked and unmasked readings. A
            ' DISTURBED VIC has no effect on blocks 23 and 25.
            If ChgFlg23State3 And ChgFlg23State2 And Not ChgFlg23State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = True
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats 23; both fire for one change of RIC into DISTURBED when both flags are set,
            ' with 25's pass running second.
            If ChgFlg25State3 And ChgFlg25State2 And Not ChgFlg25State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = True
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats 15's disagree test. It runs after 25 and before 27, so when 15 and 12 both
            ' fire, any blocks between them run their passes in between.
            If ChgFlg12State3 And ChgFlg12State2 And Not ChgFlg12State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = True
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats 24. A change on VIC alone leaves both RIC readings equal, so State1 equals
            ' State2 and this block cannot fire.
            If ChgFlg27State3 And ChgFlg27State2 And Not ChgFlg27State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = True
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats 9; as with 9 and 6, a change into ON/OFF fires it, but a change from ON/OFF
            ' into a disturbed or agreeing state does not.
            If ChgFlg11State3 And ChgFlg11State2 And Not ChgFlg11State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = True
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Third copy of the OFF/ON test, after 8 and 10; a change from ON/ON to OFF/ON fires
            ' all three when their flags are set, and also 15 and 12.
            If ChgFlg3State3 And ChgFlg3State2 And Not ChgFlg3State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = True
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Third copy of the ON/OFF test, after 9 and 11. Example: masked "ON"/"DISTURBED",
            ' unmasked "ON"/"OFF" gives State1 False and State2 True.
            If ChgFlg6State3 And ChgFlg6State2 And Not ChgFlg6State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = True
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Last of the three OFF/OFF blocks (19, 21, 14); none of them fires if both channels
            ' already read OFF with masking on, since State1 is then True.
            If ChgFlg14State3 And ChgFlg14State2 And Not ChgFlg14State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = True
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Last of the DISTURBED blocks; if it fires and neither 26 nor 17 does, flag 16 alone
            ' is True for the next iteration's snapshot.
            If ChgFlg16State3 And ChgFlg16State2 And Not ChgFlg16State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = True
                ChgFlg26 = False
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Repeats 28; both fire for the same change of RIC into ON, 28 first and 26 near the
            ' end of the order.
            If ChgFlg26State3 And ChgFlg26State2 And Not ChgFlg26State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = True
                ChgFlg17 = False
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
            ' Last block in the order. When several blocks fire in one iteration, this flag is the
            ' one left True for the next iteration's snapshot if it fires.
            If ChgFlg17State3 And ChgFlg17State2 And Not ChgFlg17State1 Then
                ChgFlg28 = False
                ChgFlg20 = False
                ChgFlg22 = False
                ChgFlg19 = False
                ChgFlg2 = False
                ChgFlg15 = False
                ChgFlg24 = False
                ChgFlg18 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg5 = False
                ChgFlg13 = False
                ChgFlg1 = False
                ChgFlg21 = False
                ChgFlg23 = False
                ChgFlg25 = False
                ChgFlg12 = False
                ChgFlg27 = False
                ChgFlg11 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg14 = False
                ChgFlg16 = False
                ChgFlg26 = False
                ChgFlg17 = True
                OperatedStates = ""
                RtsRunToCompletion(RtsComplete, True)
            End If
        Loop
        ' Every flag is False once the method returns. The next call's flags therefore come only
        ' from EvalTrigger, never from a flag left over from this call's loop.
        ChgFlg28 = False
        ' This clearing also covers the case where DecrementInPorts returned False at once, when
        ' the flags still hold the EvalTrigger results rather than a single fired block's flag.
        ChgFlg20 = False
        ChgFlg22 = False
        ChgFlg19 = False
        ChgFlg2 = False
        ChgFlg15 = False
        ChgFlg24 = False
        ChgFlg18 = False
        ChgFlg4 = False
        ChgFlg8 = False
        ChgFlg9 = False
        ChgFlg7 = False
        ChgFlg10 = False
        ChgFlg5 = False
        ChgFlg13 = False
        ChgFlg1 = False
        ChgFlg21 = False
        ChgFlg23 = False
        ChgFlg25 = False
        ChgFlg12 = False
        ChgFlg27 = False
        ChgFlg11 = False
        ChgFlg3 = False
        ChgFlg6 = False
        ChgFlg14 = False
        ChgFlg16 = False
        ChgFlg26 = False
        ChgFlg17 = False
    End Sub
End Class
End Namespace
