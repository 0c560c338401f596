' Supplies the fixed choice lists behind combo fields of several archives, and turns a stored
' numeric code back into its text. GetImpieghiListValues picks a list through three nested
' selections (archive, then table, then combo field) and builds it fresh from resource strings on
' each call. It returns an empty list when any level has no match. GetImpiegoDescrizione sits on
' top of it: it asks for the same list and scans it for the item whose Valore equals the given
' code. No state is kept between calls, so the two methods need no call order.
Namespace EcArch
Partial Public Module modUtility

#Region "Gestione configurazioni"

#Region "Gestione impieghi"

#Region "Funzioni private"
  ''' <summary>
  ''' Returns the description for one coded value of one archive/table/combo field. It returns an
  ''' empty string when the field has no list or no item carries that exact value. Matching is by
  ''' equality, not by a bit test. For Collettori/Gruppi/Impiego, a value of 3 (1 + 2) matches
  ''' neither the item with 1 nor the one with 2, so the result is "".
  ''' </summary>
  Private Function GetImpiegoDescrizione(vintIDArch As Integer, vintIDTable As Integer, vintIDCombo As Integer, vintValore As Integer) As String

    ' Default result, kept whenever the loop below finds no item to overwrite it.
    GetImpiegoDescrizione = ""
    ' The list is rebuilt from resources on every call, so repeated lookups repeat that work each
    ' time.
    Dim lstImpieghi As List(Of clsImpiegoItem) = GetImpieghiListValues(vintIDArch, vintIDTable, vintIDCombo)
    ' GetImpieghiListValues as shown always returns a list, possibly empty. An empty one skips the
    ' loop and leaves the default "".
    If lstImpieghi IsNot Nothing AndAlso lstImpieghi.Count > 0 Then
      For Each objImpieghiItem As clsImpiegoItem In lstImpieghi
        ' Within each list built below the values are distinct, so at most one item can match. A
        ' value of 0 or a negative value never matches, because every listed value is a positive
        ' power of two.
        If objImpieghiItem.Valore = vintValore Then
          GetImpiegoDescrizione = objImpieghiItem.Descrizione
          ' Leaving the loop here returns the first match without scanning the remaining items.
          Exit For
        End If
      Next
    End If
  End Function

#End Region

  ''' <summary>
  ''' Builds the list of selectable items for one combo field, chosen by archive id, then table id,
  ''' then combo id. Each item gets a power-of-two integer plus two resource strings. Every resource
  ''' name ends with that integer written as eight hex digits, so 16 pairs with ..._00000010 and
  ''' 536870912 with ..._20000000. Adding an item means adding both resources under the matching
  ''' suffix. Any id combination not listed yields an empty list rather than Nothing.
  ''' </summary>
  Friend Function GetImpieghiListValues(vintIDArch As Integer, vintIDTable As Integer, vintIDCombo As Integer) As List(Of clsImpiegoItem)

    ' Assigning the function name gives the result a new empty list up front. Every path that
    ' falls through the nested Select Case blocks without a match therefore returns an empty list
    ' that callers can iterate. Each call creates its own list, so a caller that changes it does
    ' not affect other callers.
    GetImpieghiListValues = New List(Of clsImpiegoItem)

    ' The Integer arguments are compared against enum members, and no level has a Case Else. An
    ' archive case only fills the list when the table and combo ids also match one of its inner
    ' cases.
    Select Case vintIDArch
#Region "Hydra"
      Case Valvano.EcDitte.eArcDB.Collettori
        ' Most archives only recognise the Gruppi table here; only Materiali and Anagrafiche also
        ' handle Elementi.
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcCollTg.Impiego
                ' Values here are 1, 2 and 4, each occupying its own bit, so any sum of them is
                ' unique. GetImpiegoDescrizione, however, maps only single values back to text.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_01_0_05_00000001, My.Resources.strImpieghiDesc_01_0_05_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_01_0_05_00000002, My.Resources.strImpieghiDesc_01_0_05_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_01_0_05_00000004, My.Resources.strImpieghiDesc_01_0_05_00000004))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Bruciatori
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              ' Bruciatori has two combo fields with independent lists. The same value 1 refers to
              ' different resources in each, whose names differ in their third segment (11 versus
              ' 12).
              Case Valvano.EcDitte.eArcBrucTg.Impiego
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_02_0_11_00000001, My.Resources.strImpieghiDesc_02_0_11_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_02_0_11_00000002, My.Resources.strImpieghiDesc_02_0_11_00000002))
              Case Valvano.EcDitte.eArcBrucTg.NomeCombustibile
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_02_0_12_00000001, My.Resources.strImpieghiDesc_02_0_12_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_02_0_12_00000002, My.Resources.strImpieghiDesc_02_0_12_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_02_0_12_00000004, My.Resources.strImpieghiDesc_02_0_12_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_02_0_12_00000008, My.Resources.strImpieghiDesc_02_0_12_00000008))
                ' From here the resource suffix stops looking like the decimal value: 16 is 0x10,
                ' 32 is 0x20, 256 is 0x100, and so on.
                GetImpieghiListValues.Add(New clsImpiegoItem(16, My.Resources.strImpieghiVal_02_0_12_00000010, My.Resources.strImpieghiDesc_02_0_12_00000010))
                GetImpieghiListValues.Add(New clsImpiegoItem(32, My.Resources.strImpieghiVal_02_0_12_00000020, My.Resources.strImpieghiDesc_02_0_12_00000020))
                GetImpieghiListValues.Add(New clsImpiegoItem(64, My.Resources.strImpieghiVal_02_0_12_00000040, My.Resources.strImpieghiDesc_02_0_12_00000040))
                GetImpieghiListValues.Add(New clsImpiegoItem(128, My.Resources.strImpieghiVal_02_0_12_00000080, My.Resources.strImpieghiDesc_02_0_12_00000080))
                GetImpieghiListValues.Add(New clsImpiegoItem(256, My.Resources.strImpieghiVal_02_0_12_00000100, My.Resources.strImpieghiDesc_02_0_12_00000100))
                GetImpieghiListValues.Add(New clsImpiegoItem(512, My.Resources.strImpieghiVal_02_0_12_00000200, My.Resources.strImpieghiDesc_02_0_12_00000200))
                ' The jump from 512 to 536870912 (2 to the 29th) leaves bits 10 to 28 unused in
                ' this list. The same top value also closes the Generatori Combustibile and
                ' PompeCalore Combustibile lists.
                GetImpieghiListValues.Add(New clsImpiegoItem(536870912, My.Resources.strImpieghiVal_02_0_12_20000000, My.Resources.strImpieghiDesc_02_0_12_20000000))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Generatori
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              ' Generatori's Combustibile list has the same eleven values, in the same order, as
              ' Bruciatori's NomeCombustibile. It reads its own resources under the 03_0_23
              ' prefix, so the texts are maintained separately.
              Case Valvano.EcDitte.eArcGenTg.Combustibile
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_03_0_23_00000001, My.Resources.strImpieghiDesc_03_0_23_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_03_0_23_00000002, My.Resources.strImpieghiDesc_03_0_23_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_03_0_23_00000004, My.Resources.strImpieghiDesc_03_0_23_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_03_0_23_00000008, My.Resources.strImpieghiDesc_03_0_23_00000008))
                GetImpieghiListValues.Add(New clsImpiegoItem(16, My.Resources.strImpieghiVal_03_0_23_00000010, My.Resources.strImpieghiDesc_03_0_23_00000010))
                GetImpieghiListValues.Add(New clsImpiegoItem(32, My.Resources.strImpieghiVal_03_0_23_00000020, My.Resources.strImpieghiDesc_03_0_23_00000020))
                GetImpieghiListValues.Add(New clsImpiegoItem(64, My.Resources.strImpieghiVal_03_0_23_00000040, My.Resources.strImpieghiDesc_03_0_23_00000040))
                GetImpieghiListValues.Add(New clsImpiegoItem(128, My.Resources.strImpieghiVal_03_0_23_00000080, My.Resources.strImpieghiDesc_03_0_23_00000080))
                GetImpieghiListValues.Add(New clsImpiegoItem(256, My.Resources.strImpieghiVal_03_0_23_00000100, My.Resources.strImpieghiDesc_03_0_23_00000100))
                GetImpieghiListValues.Add(New clsImpiegoItem(512, My.Resources.strImpieghiVal_03_0_23_00000200, My.Resources.strImpieghiDesc_03_0_23_00000200))
                ' The last item again uses bit 29; its resource suffix 20000000 is 536870912 in
                ' hex.
                GetImpieghiListValues.Add(New clsImpiegoItem(536870912, My.Resources.strImpieghiVal_03_0_23_20000000, My.Resources.strImpieghiDesc_03_0_23_20000000))
            End Select
        End Select

      ' Pompe offers four single-bit values, 1 through 8; a value such as 16 finds no description
      ' here.
      Case Valvano.EcDitte.eArcDB.Pompe
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcPompeTg.Impiego
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_06_0_09_00000001, My.Resources.strImpieghiDesc_06_0_09_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_06_0_09_00000002, My.Resources.strImpieghiDesc_06_0_09_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_06_0_09_00000004, My.Resources.strImpieghiDesc_06_0_09_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_06_0_09_00000008, My.Resources.strImpieghiDesc_06_0_09_00000008))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Vasi
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcVasiTg.Impiego
                ' Vasi repeats the 1, 2, 4 pattern of Collettori, but with its own resources under
                ' the 11_0_05 prefix.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_11_0_05_00000001, My.Resources.strImpieghiDesc_11_0_05_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_11_0_05_00000002, My.Resources.strImpieghiDesc_11_0_05_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_11_0_05_00000004, My.Resources.strImpieghiDesc_11_0_05_00000004))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcValvIntTg.Impiego
                ' Five items, 1 to 16; the last one's suffix is 00000010 because 16 is 0x10.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_12_0_05_00000001, My.Resources.strImpieghiDesc_12_0_05_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_12_0_05_00000002, My.Resources.strImpieghiDesc_12_0_05_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_12_0_05_00000004, My.Resources.strImpieghiDesc_12_0_05_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_12_0_05_00000008, My.Resources.strImpieghiDesc_12_0_05_00000008))
                GetImpieghiListValues.Add(New clsImpiegoItem(16, My.Resources.strImpieghiVal_12_0_05_00000010, My.Resources.strImpieghiDesc_12_0_05_00000010))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.VentilConv
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcVentilCTg.Impiego
                ' VentilConv, Valvole, Materiali, Strutture, Sprinkler and Finestre each offer
                ' only the values 1 and 2 for their Gruppi field.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_14_0_13_00000001, My.Resources.strImpieghiDesc_14_0_13_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_14_0_13_00000002, My.Resources.strImpieghiDesc_14_0_13_00000002))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Valvole
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcValvGenTg.Impiego
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_15_0_06_00000001, My.Resources.strImpieghiDesc_15_0_06_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_15_0_06_00000002, My.Resources.strImpieghiDesc_15_0_06_00000002))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Riduttori
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcRiduttTg.Impiego
                ' Riduttori has three items, values 1, 2 and 4.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_20_0_08_00000001, My.Resources.strImpieghiDesc_20_0_08_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_20_0_08_00000002, My.Resources.strImpieghiDesc_20_0_08_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_20_0_08_00000004, My.Resources.strImpieghiDesc_20_0_08_00000004))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Materiali
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcMatGruppoTg.Impiego
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_22_0_09_00000001, My.Resources.strImpieghiDesc_22_0_09_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_22_0_09_00000002, My.Resources.strImpieghiDesc_22_0_09_00000002))
            End Select
          ' Elementi is the second table. Its resource names switch the second segment from 0 to 1
          ' (22_1_27), and its combo id is compared with a different enum (eArcMatTi) from the
          ' Gruppi case.
          Case Valvano.EcDitte.eArcTable.Elementi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcMatTi.enuImpiego
                ' Same values 1 and 2 as the Gruppi Impiego list just above, but read from
                ' separate resources, so the two lists can show different texts.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_22_1_27_00000001, My.Resources.strImpieghiDesc_22_1_27_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_22_1_27_00000002, My.Resources.strImpieghiDesc_22_1_27_00000002))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Strutture
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              ' The combo matched here is Cat rather than an Impiego member. The function fills
              ' whichever combo fields are listed, regardless of the enum member's name.
              Case Valvano.EcDitte.eArcStrutTg.Cat
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_23_0_06_00000001, My.Resources.strImpieghiDesc_23_0_06_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_23_0_06_00000002, My.Resources.strImpieghiDesc_23_0_06_00000002))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Sprinkler
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcSprinkTg.Impiego
                ' Two items, 1 and 2, with resources under the 26_0_06 prefix.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_26_0_06_00000001, My.Resources.strImpieghiDesc_26_0_06_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_26_0_06_00000002, My.Resources.strImpieghiDesc_26_0_06_00000002))
            End Select
        End Select

      Case Valvano.EcDitte.eArcDB.Anagrafiche
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              ' Anagrafiche has three combo fields in Gruppi and one in Elementi; each field's
              ' list is independent.
              Case Valvano.EcDitte.eArcAnagrafTg.TipoDitta
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_29_0_02_00000001, My.Resources.strImpieghiDesc_29_0_02_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_29_0_02_00000002, My.Resources.strImpieghiDesc_29_0_02_00000002))
                ' TipoDitta jumps from 2 to 1073741824 (2 to the 30th, suffix 40000000). That is
                ' the highest single bit that is still positive in a 32-bit Integer, since 2 to
                ' the 31st exceeds Integer.MaxValue.
                GetImpieghiListValues.Add(New clsImpiegoItem(1073741824, My.Resources.strImpieghiVal_29_0_02_40000000, My.Resources.strImpieghiDesc_29_0_02_40000000))
              Case Valvano.EcDitte.eArcAnagrafTg.Settore
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_29_0_16_00000001, My.Resources.strImpieghiDesc_29_0_16_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_29_0_16_00000002, My.Resources.strImpieghiDesc_29_0_16_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_29_0_16_00000004, My.Resources.strImpieghiDesc_29_0_16_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_29_0_16_00000008, My.Resources.strImpieghiDesc_29_0_16_00000008))
                ' Settore in Gruppi also ends with the 2 to the 30th value, after four low bits 1
                ' through 8.
                GetImpieghiListValues.Add(New clsImpiegoItem(1073741824, My.Resources.strImpieghiVal_29_0_16_40000000, My.Resources.strImpieghiDesc_29_0_16_40000000))
              Case Valvano.EcDitte.eArcAnagrafTg.AbilImpiantiLettere
                ' AbilImpiantiLettere uses seven consecutive bits, 1 through 64, with no high
                ' value at the end.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_29_0_23_00000001, My.Resources.strImpieghiDesc_29_0_23_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_29_0_23_00000002, My.Resources.strImpieghiDesc_29_0_23_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_29_0_23_00000004, My.Resources.strImpieghiDesc_29_0_23_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_29_0_23_00000008, My.Resources.strImpieghiDesc_29_0_23_00000008))
                GetImpieghiListValues.Add(New clsImpiegoItem(16, My.Resources.strImpieghiVal_29_0_23_00000010, My.Resources.strImpieghiDesc_29_0_23_00000010))
                GetImpieghiListValues.Add(New clsImpiegoItem(32, My.Resources.strImpieghiVal_29_0_23_00000020, My.Resources.strImpieghiDesc_29_0_23_00000020))
                GetImpieghiListValues.Add(New clsImpiegoItem(64, My.Resources.strImpieghiVal_29_0_23_00000040, My.Resources.strImpieghiDesc_29_0_23_00000040))
            End Select
          ' Like Materiali, Anagrafiche has a second table, Ti, and its resource names likewise
          ' carry 1 in the second position.
          Case Valvano.EcDitte.eArcTable.Elementi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcAnagrafTi.Settore
                ' Settore in Elementi carries the same five values as Settore in Gruppi (1, 2, 4,
                ' 8, 1073741824) but reads the 29_1_18 resources. Editing one list's texts
                ' therefore leaves the other unchanged.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_29_1_18_00000001, My.Resources.strImpieghiDesc_29_1_18_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_29_1_18_00000002, My.Resources.strImpieghiDesc_29_1_18_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_29_1_18_00000004, My.Resources.strImpieghiDesc_29_1_18_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_29_1_18_00000008, My.Resources.strImpieghiDesc_29_1_18_00000008))
                GetImpieghiListValues.Add(New clsImpiegoItem(1073741824, My.Resources.strImpieghiVal_29_1_18_40000000, My.Resources.strImpieghiDesc_29_1_18_40000000))
            End Select
        End Select

      ' Costanti here uses the same flag values as Costanti in Generatori. The resource
      ' strings are its own, so the labels may differ between the two archives.
      Case Valvano.EcDitte.eArcDB.PompeCalore
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              ' Servizio offers three items, 1, 2 and 4, under the 31_0_03 prefix.
              Case Valvano.EcDitte.eArcPompeCaloreTg.Servizio
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_31_0_03_00000001, My.Resources.strImpieghiDesc_31_0_03_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_31_0_03_00000002, My.Resources.strImpieghiDesc_31_0_03_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_31_0_03_00000004, My.Resources.strImpieghiDesc_31_0_03_00000004))
              Case Valvano.EcDitte.eArcPompeCaloreTg.Combustibile
                ' The Combustibile list has eleven items, 1 through 512 followed by 536870912,
                ' read from the 31_0_06 resources.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_31_0_06_00000001, My.Resources.strImpieghiDesc_31_0_06_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_31_0_06_00000002, My.Resources.strImpieghiDesc_31_0_06_00000002))
                GetImpieghiListValues.Add(New clsImpiegoItem(4, My.Resources.strImpieghiVal_31_0_06_00000004, My.Resources.strImpieghiDesc_31_0_06_00000004))
                GetImpieghiListValues.Add(New clsImpiegoItem(8, My.Resources.strImpieghiVal_31_0_06_00000008, My.Resources.strImpieghiDesc_31_0_06_00000008))
                GetImpieghiListValues.Add(New clsImpiegoItem(16, My.Resources.strImpieghiVal_31_0_06_00000010, My.Resources.strImpieghiDesc_31_0_06_00000010))
                GetImpieghiListValues.Add(New clsImpiegoItem(32, My.Resources.strImpieghiVal_31_0_06_00000020, My.Resources.strImpieghiDesc_31_0_06_00000020))
                GetImpieghiListValues.Add(New clsImpiegoItem(64, My.Resources.strImpieghiVal_31_0_06_00000040, My.Resources.strImpieghiDesc_31_0_06_00000040))
                GetImpieghiListValues.Add(New clsImpiegoItem(128, My.Resources.strImpieghiVal_31_0_06_00000080, My.Resources.strImpieghiDesc_31_0_06_00000080))
                GetImpieghiListValues.Add(New clsImpiegoItem(256, My.Resources.strImpieghiVal_31_0_06_00000100, My.Resources.strImpieghiDesc_31_0_06_00000100))
                GetImpieghiListValues.Add(New clsImpiegoItem(512, My.Resources.strImpieghiVal_31_0_06_00000200, My.Resources.strImpieghiDesc_31_0_06_00000200))
                ' This top value matches the last item of both Bruciatori NomeCombustibile and
                ' Generatori Combustibile.
                GetImpieghiListValues.Add(New clsImpiegoItem(536870912, My.Resources.strImpieghiVal_31_0_06_20000000, My.Resources.strImpieghiDesc_31_0_06_20000000))
            End Select
        End Select

      ' Finestre is the last archive handled. Any archive id not named in these cases falls past
      ' End Select and returns the empty list created at the start.
      Case Valvano.EcDitte.eArcDB.Finestre
        Select Case vintIDTable
          Case Valvano.EcDitte.eArcTable.Gruppi
            Select Case vintIDCombo
              Case Valvano.EcDitte.eArcFinestreTg.Impieghi
                ' Two items, 1 and 2; the combo member matched is Impieghi, and only its enum
                ' value matters for the match.
                GetImpieghiListValues.Add(New clsImpiegoItem(1, My.Resources.strImpieghiVal_32_0_06_00000001, My.Resources.strImpieghiDesc_32_0_06_00000001))
                GetImpieghiListValues.Add(New clsImpiegoItem(2, My.Resources.strImpieghiVal_32_0_06_00000002, My.Resources.strImpieghiDesc_32_0_06_00000002))
            End Select
        End Select

#End Region

    End Select

  End Function

#End Region

#End Region

End Module
End Namespace
