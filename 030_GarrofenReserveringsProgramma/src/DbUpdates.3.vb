''' <summary>
''' Builds an ordered registry of database update steps, once per instance, and answers which of
''' them apply to a given database version number. The constructor fills a private list in a fixed
''' order. Both query methods walk that list front to back and filter on each step's
''' WijzingVoorDatabaseVersienummer, so results keep the registration order and are never sorted.
''' Filtering looks only at that property, not at the class name or the list position.
''' GetUpdateToVersion and GetNeededUpdates use opposite comparisons, so for the same number they
''' split the list into two disjoint parts.
''' </summary>
Friend Class DbUpdates
    ''' <summary>
    ''' Holds the update steps created by the constructor, in the order they were added. Nothing in
    ''' this class changes it after construction. The query methods put references to these same
    ''' step objects into new lists, so any state a step keeps is shared between the results of
    ''' different calls.
    ''' </summary>
    Private varUpdate As List(Of DbUpdate)

    ''' <summary>
    ''' Creates one instance of each listed update class and appends it. The sequence of Add calls
    ''' is the sequence callers receive from both query methods, so a new update goes at the
    ''' position where it is to be returned relative to the others. Registering the same class twice
    ''' would make it appear twice in results. A step whose version property is out of line with its
    ''' neighbours is still returned at its list position, not at its number's.
    ''' </summary>
    Public Sub New()
        ' This is the only place the list is created, so an instance's registry is fixed from
        ' construction on.
        varUpdate = New List(Of DbUpdate)
        ' Nothing in this class checks that class names, the version property and list position
        ' agree; the filters rely solely on the property value.
        varUpdate.Add(New Update_V501)
        varUpdate.Add(New Update_V502)
        varUpdate.Add(New Update_V503)
        varUpdate.Add(New Update_V504)
        varUpdate.Add(New Update_V505)
        varUpdate.Add(New Update_V506)
        varUpdate.Add(New Update_V507)
        varUpdate.Add(New Update_V508)
        varUpdate.Add(New Update_V509)
        varUpdate.Add(New Update_V510)
        varUpdate.Add(New Update_V511)
        varUpdate.Add(New Update_V512)
        varUpdate.Add(New Update_V513)
        varUpdate.Add(New Update_V514)
        varUpdate.Add(New Update_V515)
        varUpdate.Add(New Update_V516)
        varUpdate.Add(New Update_V517)
        varUpdate.Add(New Update_V518)
        varUpdate.Add(New Update_V519)
        varUpdate.Add(New Update_V520)
        varUpdate.Add(New Update_V521)
        varUpdate.Add(New Update_V522)
        varUpdate.Add(New Update_V523)
        varUpdate.Add(New Update_V524)
        varUpdate.Add(New Update_V525)
        varUpdate.Add(New Update_V526)
        varUpdate.Add(New Update_V527)
        varUpdate.Add(New Update_V528)
        varUpdate.Add(New Update_V529)
        varUpdate.Add(New Update_V530)
        varUpdate.Add(New Update_V531)
        varUpdate.Add(New Update_V532)
        varUpdate.Add(New Update_V533)
        varUpdate.Add(New Update_V534)
        varUpdate.Add(New Update_V535)
        varUpdate.Add(New Update_V536)
        varUpdate.Add(New Update_V537)
        varUpdate.Add(New Update_V538)
        varUpdate.Add(New Update_V539)
        varUpdate.Add(New Update_V540)
        varUpdate.Add(New Update_V541)
        varUpdate.Add(New Update_V542)
        varUpdate.Add(New Update_V543)
        varUpdate.Add(New Update_V544)
        varUpdate.Add(New Update_V545)
        varUpdate.Add(New Update_V546)
        varUpdate.Add(New Update_V547)
        varUpdate.Add(New Update_V548)
        varUpdate.Add(New Update_V549)
        varUpdate.Add(New Update_V550)
        varUpdate.Add(New Update_V551)
        varUpdate.Add(New Update_V552)
        varUpdate.Add(New Update_V553)
        varUpdate.Add(New Update_V554)
        varUpdate.Add(New Update_V555)
        varUpdate.Add(New Update_V556)
        varUpdate.Add(New Update_V557)
        varUpdate.Add(New Update_V558)
        varUpdate.Add(New Update_V559)
        varUpdate.Add(New Update_V560)
        varUpdate.Add(New Update_V561)
        varUpdate.Add(New Update_V562)
        varUpdate.Add(New Update_V563)
        varUpdate.Add(New Update_V564)
        varUpdate.Add(New Update_V565)
        varUpdate.Add(New Update_V566)
        varUpdate.Add(New Update_V567)
        varUpdate.Add(New Update_V568)
        varUpdate.Add(New Update_V569)
        varUpdate.Add(New Update_V570)
        varUpdate.Add(New Update_V571)
        varUpdate.Add(New Update_V572)
        varUpdate.Add(New Update_V573)
        varUpdate.Add(New Update_V574)
        varUpdate.Add(New Update_V575)
        varUpdate.Add(New Update_V576)
        varUpdate.Add(New Update_V577)
        varUpdate.Add(New Update_V578)
        varUpdate.Add(New Update_V579)
        varUpdate.Add(New Update_V580)
        varUpdate.Add(New Update_V581)
        varUpdate.Add(New Update_V582)
        varUpdate.Add(New Update_V583)
        varUpdate.Add(New Update_V584)
        varUpdate.Add(New Update_V585)
        varUpdate.Add(New Update_V586)
        varUpdate.Add(New Update_V587)
        varUpdate.Add(New Update_V588)
        varUpdate.Add(New Update_V589)
        varUpdate.Add(New Update_V590)
        varUpdate.Add(New Update_V591)
        varUpdate.Add(New Update_V592)
        varUpdate.Add(New Update_V593)
        varUpdate.Add(New Update_V594)
        varUpdate.Add(New Update_V595)
        varUpdate.Add(New Update_V596)
        varUpdate.Add(New Update_V597)
        varUpdate.Add(New Update_V598)
        varUpdate.Add(New Update_V599)
        varUpdate.Add(New Update_V601)
        varUpdate.Add(New Update_V602)
        varUpdate.Add(New Update_V603)
        varUpdate.Add(New Update_V604)
        varUpdate.Add(New Update_V605)
        varUpdate.Add(New Update_V606)
        varUpdate.Add(New Update_V607)
        varUpdate.Add(New Update_V608)
        varUpdate.Add(New Update_V609)
        varUpdate.Add(New Update_V610)
        varUpdate.Add(New Update_V611)
        varUpdate.Add(New Update_V612)
        varUpdate.Add(New Update_V613)
        varUpdate.Add(New Update_V614)
        varUpdate.Add(New Update_V615)
        varUpdate.Add(New Update_V617)
        varUpdate.Add(New Update_V618)
        varUpdate.Add(New Update_V620)
        varUpdate.Add(New Update_V621)
        varUpdate.Add(New Update_V622)
        varUpdate.Add(New Update_V623)
        varUpdate.Add(New Update_V624)
        varUpdate.Add(New Update_V625)
        varUpdate.Add(New Update_V626)
        varUpdate.Add(New Update_V627)
        varUpdate.Add(New Update_V628)
        varUpdate.Add(New Update_V629)
        varUpdate.Add(New Update_V630)
        varUpdate.Add(New Update_V631)
        varUpdate.Add(New Update_V632)
        varUpdate.Add(New Update_V633)
        varUpdate.Add(New Update_V634)
        varUpdate.Add(New Update_V635)
        varUpdate.Add(New Update_V636)
        varUpdate.Add(New Update_V637)
        varUpdate.Add(New Update_V638)
        varUpdate.Add(New Update_V639)
        varUpdate.Add(New Update_V640)
        varUpdate.Add(New Update_V641)
        varUpdate.Add(New Update_V642)
        varUpdate.Add(New Update_V643)
        varUpdate.Add(New Update_V644)
        varUpdate.Add(New Update_V645)
        varUpdate.Add(New Update_V646)
        varUpdate.Add(New Update_V647)
        varUpdate.Add(New Update_V648)
        varUpdate.Add(New Update_V649)
        varUpdate.Add(New Update_V650)
        varUpdate.Add(New Update_V651)
        varUpdate.Add(New Update_V652)
        varUpdate.Add(New Update_V653)
        varUpdate.Add(New Update_V654)
        varUpdate.Add(New Update_V655)
        varUpdate.Add(New Update_V656)
        varUpdate.Add(New Update_V657)
        varUpdate.Add(New Update_V658)
        varUpdate.Add(New Update_V659)
        varUpdate.Add(New Update_V661)
        varUpdate.Add(New Update_V662)
        varUpdate.Add(New Update_V663)
        varUpdate.Add(New Update_V664)
        varUpdate.Add(New Update_V665)
        varUpdate.Add(New Update_V666)
        varUpdate.Add(New Update_V667)
        varUpdate.Add(New Update_V668)
        varUpdate.Add(New Update_V669)
        varUpdate.Add(New Update_V670)
        '673=2.2.36
        varUpdate.Add(New Controllers.Update_V673)
        varUpdate.Add(New Controllers.Update_V674)
        varUpdate.Add(New Controllers.Update_V675)
        varUpdate.Add(New Controllers.Update_V676)
        varUpdate.Add(New Update_V677)
        varUpdate.Add(New Update_V678)
        varUpdate.Add(New Update_V679)
        varUpdate.Add(New Update_V680)
        varUpdate.Add(New Update_V681)
        varUpdate.Add(New Update_V682)
        varUpdate.Add(New Update_V683)
        varUpdate.Add(New Update_V684)
        varUpdate.Add(New Update_V685)
        '686=2.2.44
        varUpdate.Add(New Update_V687)
        varUpdate.Add(New Update_V688)
        varUpdate.Add(New Update_V689)
        varUpdate.Add(New Update_V690)
        varUpdate.Add(New Update_V691)
        varUpdate.Add(New Update_V692)
        varUpdate.Add(New Update_V693)
        varUpdate.Add(New Update_V694)
        varUpdate.Add(New Update_V695)
        varUpdate.Add(New Update_V696)
        varUpdate.Add(New Update_V697)
        varUpdate.Add(New Update_V698)
        '699=2.2.56
        varUpdate.Add(New Update_V702)
        varUpdate.Add(New Update_V703)
        varUpdate.Add(New Update_V705)
        varUpdate.Add(New Update_V706)
        varUpdate.Add(New Update_V707)
        varUpdate.Add(New Update_V708)
        varUpdate.Add(New Update_V709)
        varUpdate.Add(New Update_V711)
        varUpdate.Add(New Update_V712)
        varUpdate.Add(New Update_V713)
        varUpdate.Add(New Update_V714)
        varUpdate.Add(New Update_V715)
        varUpdate.Add(New Update_V716)
        varUpdate.Add(New Update_V717)
        '718=2.2.57
        varUpdate.Add(New Update_V719)
        varUpdate.Add(New Update_V720)
        varUpdate.Add(New Update_V721)
        varUpdate.Add(New Update_V722)
        varUpdate.Add(New Update_V723)
        varUpdate.Add(New Update_V724)
        varUpdate.Add(New Update_V725)
        varUpdate.Add(New Update_V726)
        varUpdate.Add(New Update_V727)
        varUpdate.Add(New Update_V728)
        varUpdate.Add(New Update_V729)
        varUpdate.Add(New Update_V730)
        varUpdate.Add(New Update_V731)
        varUpdate.Add(New Update_V732)
        varUpdate.Add(New Update_V733)
        varUpdate.Add(New Update_V734)
        varUpdate.Add(New Update_V735)
        varUpdate.Add(New Update_V736)
        varUpdate.Add(New Update_V737)
        varUpdate.Add(New Update_V738)
        varUpdate.Add(New Update_V739)
        '740=2.2.70
        varUpdate.Add(New Update_V740)
        varUpdate.Add(New Update_V742)
        varUpdate.Add(New Update_V743)
        varUpdate.Add(New Update_V744)
        varUpdate.Add(New Update_V745)
        '746=2.2.76
        varUpdate.Add(New Update_V747)
        varUpdate.Add(New Update_V748)
        varUpdate.Add(New Update_V749)
        varUpdate.Add(New Update_V750)
        varUpdate.Add(New Update_V751)
        varUpdate.Add(New Update_V752)
        varUpdate.Add(New Update_V753)
        ' The trailing notes beside these Adds are text only and do not affect order or filtering.
        varUpdate.Add(New Update_V754) '2.2.86
        varUpdate.Add(New Update_V755) '2.2.85
        varUpdate.Add(New Update_V756) '2.2.97
        varUpdate.Add(New Update_V757) '2.2.90
        varUpdate.Add(New Update_V758) '2.2.95
        varUpdate.Add(New Update_V759) '2.2.95
        varUpdate.Add(New Update_V760) '2.2.96
        varUpdate.Add(New Update_V761) '2.2.98
        varUpdate.Add(New Update_V762) '2.2.98
        varUpdate.Add(New Update_V763) '2203.201
        varUpdate.Add(New Update_V764) '2203.201
        varUpdate.Add(New Update_V765) '2203.201
        varUpdate.Add(New Update_V766) '2203.201
        varUpdate.Add(New Update_V767) '2203.201
        varUpdate.Add(New Update_V768) '2203.201
        'Update 769=2204.202
        varUpdate.Add(New Update_V770) '2204.202
        varUpdate.Add(New Update_V771) '2204.203
        varUpdate.Add(New Update_V772) '2204.203
        varUpdate.Add(New Update_V773) '2204.203
        varUpdate.Add(New Update_V774) '2204.205
        varUpdate.Add(New Update_V775) '2204.206
        varUpdate.Add(New Update_V776) '2204.206
        varUpdate.Add(New Update_V777) '2204.207
        varUpdate.Add(New Update_V778) '2204.207
        varUpdate.Add(New Update_V779) '2204.208
        varUpdate.Add(New Update_V780) '2204.208
        varUpdate.Add(New Update_V781) '2204.209
        varUpdate.Add(New Update_V782) '2204.209
        varUpdate.Add(New Update_V783) '2204.210
        varUpdate.Add(New Update_V784) '2.2.04.211
        varUpdate.Add(New Update_V785) '2.2.04.212
        varUpdate.Add(New Update_V786) '2.2.04.212
        varUpdate.Add(New Update_V787) '2.2.04.214
        varUpdate.Add(New Update_V788) '2.2.05.215
        varUpdate.Add(New Update_V789) '2.2.05.217
        varUpdate.Add(New Update_V790) '2.2.05.217
        varUpdate.Add(New Update_V791) '2.2.05.219
        varUpdate.Add(New Update_V792) '2.2.05.219
        varUpdate.Add(New Update_V793) '2.2.06.220
        varUpdate.Add(New Update_V794) '2.2.06.224
        varUpdate.Add(New Update_V795) '2.2.06.231
        varUpdate.Add(New Update_V796) '2.2.06.240
        varUpdate.Add(New Update_V797) '2.2.06.240
        varUpdate.Add(New Update_V798) '2.2.07.240
        varUpdate.Add(New Update_V799) '2.2.07.245
        varUpdate.Add(New Update_V801) '2.2.07.248
        varUpdate.Add(New Update_V802) '2.2.07.249
        varUpdate.Add(New Update_V803) '3.0.08.251
        varUpdate.Add(New Update_V804) '3.0.08.253 'Conflict gehad met v802 etc. vanwege uitdienen beta versie, want hotelfeatures moesten na conflict anders genummerd.
        varUpdate.Add(New Update_V805)
        varUpdate.Add(New Update_V806)
        varUpdate.Add(New Update_V808) '3.0.09.262
        varUpdate.Add(New Update_V809) '3.0.09.265
        varUpdate.Add(New Update_V810) '3.0.09.267
        varUpdate.Add(New Update_V811) '3.0.09.267
        varUpdate.Add(New Update_V812) '3.0.09.268
        varUpdate.Add(New Update_V813) '3.0.11.272
        varUpdate.Add(New Update_V814) '3.1.00.272
        varUpdate.Add(New Update_V815) '3.1.00.280
        ' The last Add decides the tail of both query results; a step registered after this line
        ' would be returned after this one, whatever its version value.
        varUpdate.Add(New Update_V816) '3.1.0.1 297
    End Sub


    ''' <summary>
    ''' Returns the steps whose version number is at or below UpgradeTo, in list order, in a new
    ''' list on each call. For example, with steps reporting 814, 815 and 816, UpgradeTo = 815
    ''' returns the 814 and 815 steps. If UpgradeTo is below every step's number, the result is an
    ''' empty list. The comparison is Decimal, so a fractional target is compared exactly, without
    ''' rounding.
    ''' </summary>
    Public Function GetUpdateToVersion(UpgradeTo As Decimal) As List(Of DbUpdate)
        Dim varReturn As List(Of DbUpdate) = New List(Of DbUpdate)
        ' The loop follows the order set in the constructor and does no sorting or de-duplication,
        ' so duplicates or out-of-order numbers pass through exactly as registered.
        For Each varDbUpdate In varUpdate
            ' This test is inclusive: a step whose number equals UpgradeTo is part of the result,
            ' which is where this method differs from GetNeededUpdates called with the same
            ' argument.
            If varDbUpdate.WijzingVoorDatabaseVersienummer <= UpgradeTo Then
                varReturn.Add(varDbUpdate)
            End If
        Next
        ' This is an empty list, never Nothing, when no step qualifies.
        Return varReturn
    End Function

    ''' <summary>
    ''' Returns the steps whose version number is strictly greater than versienummer, in
    ''' registration order. With steps reporting 814, 815 and 816 and versienummer = 815, only the
    ''' 816 step comes back. A number at or above the highest gives an empty list, and a number
    ''' below all of them returns every step. A fresh list is built on each call, so the caller may
    ''' change it without affecting the registry.
    ''' </summary>
    Public Function GetNeededUpdates(versienummer As Decimal) As List(Of DbUpdate)
        Dim varReturn As List(Of DbUpdate) = New List(Of DbUpdate)
        ' The same front-to-back walk as GetUpdateToVersion, so both results keep identical
        ' relative order.
        For Each varDbUpdate In varUpdate
            ' This test is strict: the step at exactly versienummer is excluded, so together with
            ' GetUpdateToVersion(versienummer) every registered step lands in exactly one of the
            ' two results.
            If varDbUpdate.WijzingVoorDatabaseVersienummer > versienummer Then
                varReturn.Add(varDbUpdate)
            End If
        Next
        ' This is an empty list rather than Nothing when the database number is already at or past
        ' every step.
        Return varReturn
    End Function

End Class
