' Localizes the printed certificate form when the report starts. The ReportStart handler checks
' bShowInSwedish and runs one of two translation routines. Each routine overwrites the static text
' of labels, fields and rich-text boxes, then moves a few controls so the translated wording fits.
' The Finnish routine sets the document name, every caption and the instruction text. The Swedish
' routine sets only the instruction fields and rich-text boxes, leaving the lbl captions and the
' document name as they were. Both use On Error Resume Next, so a failing assignment is skipped
' rather than stopping the report.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptFDoctorCertificate
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Not Translated - Code "


    ''' <summary>
    ''' ReportStart fires once per run, before any section is formatted, so the texts set here
    ''' appear on every page. Only a True value of bShowInSwedish selects Swedish; False selects
    ''' Finnish.
    ''' </summary>
    Private Sub rptFDoctorCertificate_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        If Not bShowInSwedish Then
            TranslateToFinnish()
        Else
            TranslateToSwedish()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Sets Document.Name, every lbl caption, the footer, both rich-text boxes and the instruction
    ''' fields, then changes Field14, lineMed and lineWork.
    ''' </summary>
    Private Sub TranslateToFinnish()
        ' After any error, execution resumes at the next statement. One failing assignment, such
        ' as invalid RTF, leaves that control unchanged, while the remaining texts and the
        ' repositioning at the end still run.
        On Error Resume Next

        ' Only this path renames the document. The Swedish path keeps whatever name the document
        ' already had.
        Me.Document.Name = "Lääkärintodistus A (SV 6)"

        lblTitle.Text = "LÄÄKÄRINTODISTUS A"
        lblTitle2.Text = "sairauspäivärahan ja matkakustannusten korvausten hakemista sekä kuntoutus- tarpeen arviointia varten"
        lblTitle3.Text = "Saapunut"

        lblName.Text = "Sukunimi ja etunimet"
        lblSSN.Text = "Henkilötunnus tai syntymäaika"
        lblAddress.Text = "Osoite ja puhelinnumero"
        lblWork.Text = "Nykyinen työ ja ammatti"
        lblEmployeer.Text = "Työnantaja"
        lblDisablement.Text = "Merkittävin työkykyä alentava sairaus tai vamma, myös ICD-koodi"
        lblWorkingCapicity.Text = "Muut työkykyä alentavat sairaudet, myös ICD-koodit"

        lblDestination.Text = "meno- matka"
        lblReturn.Text = "paluu- matka"
        ' Each of the ten yes captions is a separate control given the same word, so a wording
        ' change must touch all ten lines.
        lblYes1.Text = "on"
        lblYes2.Text = "on"
        lblYes3.Text = "on"
        lblYes4.Text = "on"
        lblYes5.Text = "on"
        lblYes6.Text = "on"
        lblYes7.Text = "on"
        lblYes8.Text = "on"
        lblYes9.Text = "on"
        lblYes10.Text = "on"
        lblVehicle1.Text = "yleisellä kulkuneuvolla"
        lblVehicle2.Text = "taksilla, omalla autolla tms."
        lblVehicle3.Text = "ambulanssilla"
        lblVehicle4.Text = "muulla erityiskulkuneuvolla"
        lblVehicle5.Text = "(lentokone, helikopteri ym.)"
        lblCompanion1.Text = "Onko saattaja ollut"
        lblCompanion2.Text = "välttämätön"
        lblNo1.Text = "ei"
        lblNo2.Text = "ei"

        lblConcern1.Text = "Kysymyksessä on"
        lblConcern2.Text = "tapaturma"
        ' vbNewLine forces a line break at a chosen point instead of leaving it to word wrap. The
        ' same is done in lblRehab1 below.
        lblConcern3.Text = "ammattitaudin epäily" & vbNewLine & "tai ammattitauti"

        lblWorkingCapicityTime.Text = "Työkyvyttömyysaika"
        lblWorkingCapicityDate.Text = "Päivä, jona lääkäri totesi työkyvyttömyyden"

        lblRehab.Text = "Kuntoutustarve"
        lblRehab1.Text = "Tällä hetkellä" & vbNewLine & "ei tarvetta"
        lblRehab2.Text = "Suositellaan kuntoutus- tarpeen selvitykseen"
        lblRehab3.Text = "Ohjattu kuntoutukseen tai kuntoutustarpeen selvitykseen, mihin?"
        lblRehab4.Text = "Suositellaan lääkinnälliseen / ammatilliseen kuntoutukseen (alleviivaa). Edellyttää B-lausuntoa."

        lblNotes.Text = "Lisätietoja tai perusteluja, esim. hoitoa tai kuntoutusta koskevia tietoja, sairaalassaoloaika tai tavanomaisesta poikkeava työkyvyttömyysaika (yleensä laadittava B-lausunto), tarvittaessa selvitys siitä, mihin työhön kykenee ja laaditaanko lisäksi B-lausunto, milloin?"

        lblSign.Text = "Edellä olevan vakuutan kunniani ja omantuntoni kautta"
        lblSign1.Text = "Paikka ja aika"
        lblSign2.Text = "Lääkärin allekirjoitus ja leima tai nimen selvennys ja SV-numero sekä puhelinnumero"
        lblInfo1.Text = "A-TODISTUKSEN LAATIMISOHJEITA"
        lblFooter.Text = "Kelan hyväksymä lomake 1382 SV 11.08"

        ' The RTF header makes Arial font 0, and \fs16 gives 8-point text because RTF sizes are in
        ' half-points. The nested {\b ...} group bolds only the enclosed phrase, which a plain
        ' Text property could not do. Field18 carries the words that follow on from this box.
        RichTextBox2.RTF = "{\rtf1\ansi{\fonttbl\f0\fArial;}\f0 \fs16 Onko{\b sairauden laatu}}"
        Field18.Text = "edellyttänyt kuljetusta"
        ' Same RTF pattern as RichTextBox2: 8-point Arial with one bold word inside its own group.
        RichTextBox1.RTF = "{\rtf1\ansi{\fonttbl\f0\fArial;}\f0 \fs16 Suositeltaessa Kelan järjestämään kuntoutukseen jäljennös tästä todistuksesta tai B-lausunto toimitetaan{\b välittömästi} Kelan toimistoon.}"
        Field1.Text = "Lääkärintodistus A on tarkoitettu lyhytaikaisesta sairaudesta, viasta tai vammasta johtuvan työkyvyttömyyden osoittami- seen. Perusteellinen selvitys työkyvystä (lääkärinlausunto B) tarvitaan viimeistään sairauspäivärahan suorituspäivien mää- rän ylittäessä 60 päivää. Aikaisempien päivärahapäivien takia perusteellinen selvitys saattaa olla tarpeen jo uuden työ- kyvyttömyysjakson alkuvaiheessa."
        Field2.Text = "Perusteellinen lääkärinlausunto (B-lausunto) hoito- tai kun- toutussuunnitelmineen suositellaan laadittavaksi jo päivära- hakauden alkuvaiheessa seuraavissa tilanteissa"
        ' Each bullet is split across two controls. The dash line goes in Field3, 4, 5, 9, 10, 11
        ' or 12, and the text after its hyphen break goes in the partner field, Field22 to
        ' Field28. The hyphens inside words mark manual breaks matched to each control's width.
        Field3.Text = "- tutkittavan sairaudesta, viasta, vammasta tai elämän-"
        Field22.Text = "tilanteesta johtuva tarve varhaiseen kuntoutusarvioon"
        Field4.Text = "- sairauden, vian tai vamman vaikutus työkykyyn on ta-"
        Field23.Text = "vanomaista vaikeammin arvioitavissa"
        Field5.Text = "- tutkittavan työkyvyn alenema uhkaa muodostua pitkäai-"
        Field24.Text = "kaiseksi."
        Field6.Text = "Todistusta laativan lääkärin tulee ottaa kantaa kuntoutustar- peen arvioinnin aiheellisuuteen joka kerta todistusta kirjoitta- essaan, ellei se sairauden tai vamman luonteen takia ole il- meisen tarpeetonta."
        Field7.Text = "Kuntoutustarpeen arvioinnissa kiinnitetään erityistä huomiota siihen, missä määrin sairauden, vian tai vamman aiheuttama haitta tulee jatkossa rajoittamaan tutkittavan mahdollisuuksia tehdä tavallista työtään tai siihen läheisesti verrattavaa työtä."
        ' Doubled quotes inside a Visual Basic string literal produce one literal quote character,
        ' so the field prints the word in quotation marks.
        Field8.Text = """Lisätietoja"" -kohtaan merkitään myös"
        Field9.Text = "- onko kysymyksessä saman sairauden aiheuttama aikai-"
        Field25.Text = "semmin alkaneen työkyvyttömyyden jatkuminen."
        Field10.Text = "- selvitys tapaturman (esim. työ- tai liikennetapaturma)"
        Field26.Text = "tai ammattitautiepäilyn laadusta."
        Field11.Text = "- työkyvyttömyyttä ei yleensä ole mahdollista osoittaa ta-"
        Field27.Text = "kautuvasti. Mikäli siihen katsotaan olevan erityinen syy, perustelut merkitään tähän kohtaan."
        Field12.Text = "- mahdollinen ehdotus työterveyshuollon puoleen käänty-"
        Field28.Text = "misestä työkyvyn arvioimiseksi tai kuntoutustarpeen selvittämiseksi tai tieto ohjaamisesta muualle hoitoon."
        Field13.Text = "Lisätietoja voi tarvittaessa jatkaa kääntöpuolelle."
        Field14.Text = "Mahdolliset korjausmerkinnät on varmistettava lääkärin nimi- kirjaimin. Täyttämätön sarake tai alue yliviivataan."
        Field15.Text = "A-todistuksella osoitetaan myös elintärkeään siirron tarpee- seen perustuva elimen tai kudoksen luovuttajan estyminen ansiotyöstä välttämättömien tutkimusten tai elimen tai ku- doksen irrotuksen takia. Sairauden sijaan asianomaiseen kohtaan merkitään tällöin, minkä elimen luovuttamisesta on kysymys. Työstä estymisajat merkitään työkyvyttömyys- aikakohtaan. Lisätietoihin merkitään irrotus- ja tutkimusaika."

        'Reslocate for finnish
        Field14.Top -= 0.16
        ' Field14.Top -= 0.16 is relative: it lifts the field 0.16 inch from its current position,
        ' so it would accumulate if run twice on one instance. The line coordinates are absolute:
        ' lineMed now ends at 2.3, and lineWork runs from 2.4 to 3.4. That makes lineWork 1.0 inch
        ' long, starting 0.1 inch after lineMed ends.
        lineMed.X2 = 2.3
        lineWork.X1 = 2.4
        lineWork.X2 = 3.4

    End Sub

    ''' <summary>
    ''' Does not set the lbl captions, the yes/no labels, lblFooter or Document.Name. These keep
    ''' whatever text they held when the report started. Every other text assignment mirrors a
    ''' Finnish one, control for control.
    ''' </summary>
    Private Sub TranslateToSwedish()

        ' Same error handling as the Finnish path: a failed assignment is skipped, and the
        ' remaining texts and the position shifts still apply.
        On Error Resume Next
        ' Same RTF format as the Finnish text: font 0 Arial at \fs16, with the bold phrase in its
        ' own group.
        RichTextBox2.RTF = "{\rtf1\ansi{\fonttbl\f0\fArial;}\f0 \fs16 Har{\b sjukdomens art}}"
        Field18.Text = "förutsatt anlitande av"
        RichTextBox1.RTF = "{\rtf1\ansi{\fonttbl\f0\fArial;}\f0 \fs16 Om FPA-rehabilitering rekommenderas skall en kopia av detta intyg eller ett B-utlåtande{\b omedelbart} tillställas FPA-byrån.}"
        Field1.Text = "Med läkarintyg A påvisas arbetsoförmåga som orsakas av kortare tids sjukdom, lyte eller skada. En grundlig utredning om arbetsförmågan (läkarutlåtande B) krävs senast då antalet sjukdagpenningdagar överstiger 60. Med tanke på tidigare dagpenningdagar kan en grundlig utredning vara befogad redan i början av en ny period av arbetsoförmåga."
        Field2.Text = "I följande fall finns det skäl att uppgöra ett utförligt läkarut- låtande inklusive behandlings- eller rehabiliteringsplan (B-ut- låtande) redan i början av dagpenningtiden:"
        ' Same split-bullet pairing as in Finnish. The dash line and its continuation sit in
        ' partner fields, such as Field3 with Field22, and break at a hyphen.
        Field3.Text = "- patientens sjukdom, handikapp eller livssituation kräver"
        Field22.Text = "att rehabiliteringsbehovet bedöms i ett tidigt skede"
        Field4.Text = "- sjukdomens eller handikappets inverkan på arbetsför-"
        Field23.Text = "mågan är exceptionellt svår att bedöma"
        Field5.Text = "- nedsättningen i patientens arbetsförmåga hotar att bli"
        Field24.Text = "långvarig."
        Field6.Text = "Läkaren skall varje gång ett A-intyg utfärdas ta ställning till huruvida rehabiliteringsbehovet borde utredas, om det inte är uppenbart onödigt på grund av sjukdomens eller handi- kappets natur."
        Field7.Text = "Vid bedömning av rehabiliteringsbehovet skall särskilt av- seende fästas vid hur det men som sjukdomen eller handi- kappet medför kan antas begränsa patientens framtida möj- ligheter att utförda sitt sedvanliga arbete eller därmed nära jämförbart arbete."
        Field8.Text = "I fältet för tilläggsuppgifter antecknas bl a"
        Field9.Text = "- om det gäller fortsättning på arbetsoförmåga som re-"
        Field25.Text = "dan förut orsakats av samma sjukdom"
        Field10.Text = "- redogrelse för arten av olycksfall (t ex arbets- eller tra-"
        Field26.Text = "fikskada) eller misstänkt yrkessjukdom"
        Field11.Text = "- särskild motivering, när arbetsoförmåga påvisas retro-"
        Field27.Text = "aktivt, något som i allmänhet inte är möjlig"
        Field12.Text = "- eventuellt förslag att företagshälsovården skall anlitas"
        Field28.Text = "för bedömning av arbetsförmågan eller för utredning av rehabiliteringsbehovet, eller uppgifter om vårdremitte- ring."
        Field13.Text = "Också blankettens baksida kan vid behov användas för till- läggsuppgifter."
        Field14.Text = "Eventuella korrigeringar skall bekräftas med läkarens initi- aler. Blankettfält som inte ifyllts skall överstreckas."
        Field15.Text = "Med A-intyg påvisas det också när en person som donerar organ eller vävnad för en livsviktig transplantation, har varit förhindrad att förvärvsarbeta p g a nödvändiga undersök- ningar och behöriga åtgärder. Då antecknas i den för sjuk- dom avsedda blankettpunkten i stället vad för organ eller vävnad som doneras. I punkten Tiden för arbetsoförmåga uppges arbetsfrånvarotiden, och i punkten för tilläggsupp- gifter antecknas när undersökningarna och donationsåtgärd- erna företagits."

        'Realocate for swedish
        Field12.Top -= 0.14
        ' Field28 moves up by the same 0.14 inch as Field12, its bullet's first line, so the
        ' continuation keeps its distance below the bullet. Like the Finnish shift, this is
        ' relative to the current Top.
        Field28.Top -= 0.14

    End Sub


End Class
