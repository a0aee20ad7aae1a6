// Stand-in for the tax authority's series web service (SeriesWSService, namespace http://at.gov.pt/):
// registers, lists, cancels and finishes the document series of the sub-user's tax number. Answers with
// <{op}Resp><infoResultOper><codResultOper/><msgResultOper/></infoResultOper><infoSerie/>*</{op}Resp>:
// 2001 registered, 2002 consulted, 2003 finished, 2004 cancelled; 4001-4005 refusals.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

class SeriesService
{
    static readonly XNamespace Ns = "http://at.gov.pt/";

    static readonly Dictionary<string, string> ClassOfType = new Dictionary<string, string>
    {
        ["FT"] = "SI", ["FS"] = "SI", ["FR"] = "SI", ["ND"] = "SI", ["NC"] = "SI",
        ["GR"] = "MG", ["GT"] = "MG", ["GA"] = "MG", ["GC"] = "MG", ["GD"] = "MG",
        ["CM"] = "WD", ["CC"] = "WD", ["FC"] = "WD", ["FO"] = "WD", ["NE"] = "WD", ["OU"] = "WD", ["OR"] = "WD",
        ["PF"] = "WD", ["RP"] = "WD", ["RE"] = "WD", ["CS"] = "WD", ["LD"] = "WD", ["RA"] = "WD",
        ["RC"] = "PY", ["RG"] = "PY",
    };

    class Serie
    {
        public string serie, tipoSerie, classeDoc, tipoDoc, meioProcessamento, numCertSWFatur, codValidacaoSerie;
        public string estado, motivoEstado, justificacao, nifComunicou, seqUltimoDocEmitido;
        public long numInicialSeq;
        public DateTime dataInicioPrevUtiliz, dataRegisto, dataEstado;
    }

    readonly List<Serie> _series = new List<Serie>();

    public XElement Handle(XElement request, string nif)
    {
        string op = request.Name.LocalName;
        (string code, string message, IEnumerable<Serie> found) result;
        switch (op)
        {
            case "registarSerie": result = Register(request, nif); break;
            case "consultarSeries": result = ("2002", "Consulta efetuada com sucesso.", Consult(request, nif)); break;
            case "anularSerie": result = Cancel(request, nif); break;
            case "finalizarSerie": result = Finish(request, nif); break;
            default: throw new InvalidOperationException("Operação desconhecida: " + op);
        }
        return new XElement(Ns + (op + "Response"), new XAttribute(XNamespace.Xmlns + "ns2", Ns.NamespaceName),
            new XElement(op + "Resp",
                new XElement("infoResultOper", new XElement("codResultOper", result.code), new XElement("msgResultOper", result.message)),
                (result.found ?? Enumerable.Empty<Serie>()).Select(ToXml)));
    }

    static string V(XElement request, string name) => Program.Value(request, name);

    (string, string, IEnumerable<Serie>) Register(XElement r, string nif)
    {
        var s = new Serie
        {
            serie = V(r, "serie"), tipoSerie = V(r, "tipoSerie"), classeDoc = V(r, "classeDoc"), tipoDoc = V(r, "tipoDoc"),
            numCertSWFatur = V(r, "numCertSWFatur"), meioProcessamento = V(r, "meioProcessamento"), nifComunicou = nif, estado = "A",
        };
        if (string.IsNullOrEmpty(s.serie) || s.serie.Length > 35) return Refuse("4005", "O campo serie é obrigatório e tem no máximo 35 caracteres.");
        if (!new[] { "N", "F", "R" }.Contains(s.tipoSerie)) return Refuse("4005", "O campo tipoSerie é inválido.");
        if (s.tipoDoc == null || !ClassOfType.TryGetValue(s.tipoDoc, out string cls) || cls != s.classeDoc)
            return Refuse("4005", "O tipo de documento não pertence à classe de documento indicada.");
        if (!long.TryParse(V(r, "numInicialSeq"), out s.numInicialSeq) || s.numInicialSeq < 1) return Refuse("4005", "O campo numInicialSeq é inválido.");
        if (!DateTime.TryParseExact(V(r, "dataInicioPrevUtiliz"), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out s.dataInicioPrevUtiliz)
            || s.dataInicioPrevUtiliz < DateTime.Today)
            return Refuse("4005", "O campo dataInicioPrevUtiliz é inválido ou anterior à data atual.");
        if (!int.TryParse(s.numCertSWFatur, out int cert) || cert < 0 || cert > 9999) return Refuse("4005", "O campo numCertSWFatur é inválido.");
        if (!new[] { "PI", "PF", "OM" }.Contains(s.meioProcessamento)) return Refuse("4005", "O campo meioProcessamento é inválido.");
        if (_series.Any(x => x.nifComunicou == nif && x.serie == s.serie && x.tipoDoc == s.tipoDoc && x.estado != "N"))
            return Refuse("4001", "Já existe uma série registada com o identificador " + s.serie + " para o tipo de documento " + s.tipoDoc + ".");

        do s.codValidacaoSerie = Program.NewCode(8); while (_series.Any(x => x.codValidacaoSerie == s.codValidacaoSerie));
        s.dataRegisto = DateTime.Today;
        s.dataEstado = DateTime.Now;
        _series.Add(s);
        return ("2001", "Série registada com sucesso.", new[] { s });
    }

    IEnumerable<Serie> Consult(XElement r, string nif)
    {
        string serie = V(r, "serie"), tipoSerie = V(r, "tipoSerie"), classeDoc = V(r, "classeDoc"), tipoDoc = V(r, "tipoDoc");
        string cod = V(r, "codValidacaoSerie"), estado = V(r, "estado"), meio = V(r, "meioProcessamento");
        DateTime? from = Date(V(r, "dataRegistoDe")), to = Date(V(r, "dataRegistoAte"));
        return _series.Where(s => s.nifComunicou == nif
            && (serie == null || s.serie == serie) && (tipoSerie == null || s.tipoSerie == tipoSerie)
            && (classeDoc == null || s.classeDoc == classeDoc) && (tipoDoc == null || s.tipoDoc == tipoDoc)
            && (cod == null || s.codValidacaoSerie == cod) && (estado == null || s.estado == estado)
            && (meio == null || s.meioProcessamento == meio)
            && (from == null || s.dataRegisto >= from) && (to == null || s.dataRegisto <= to)).ToList();
    }

    (string, string, IEnumerable<Serie>) Cancel(XElement r, string nif)
    {
        var s = Find(r, nif);
        if (s == null) return Refuse("4002", "Série não encontrada.");
        if (s.estado != "A") return Refuse("4003", "Só uma série ativa pode ser anulada.");
        if (V(r, "motivo") != "ER") return Refuse("4005", "O campo motivo é inválido.");
        if (V(r, "declaracaoNaoEmissao") != "true") return Refuse("4004", "É obrigatório declarar que não foram emitidos documentos na série.");
        s.estado = "N";
        s.motivoEstado = "ER";
        s.dataEstado = DateTime.Now;
        return ("2004", "Série anulada com sucesso.", new[] { s });
    }

    (string, string, IEnumerable<Serie>) Finish(XElement r, string nif)
    {
        var s = Find(r, nif);
        if (s == null) return Refuse("4002", "Série não encontrada.");
        if (s.estado != "A") return Refuse("4003", "Só uma série ativa pode ser finalizada.");
        if (!long.TryParse(V(r, "seqUltimoDocEmitido"), out long last) || last < s.numInicialSeq - 1)
            return Refuse("4005", "O campo seqUltimoDocEmitido é inválido.");
        s.estado = "F";
        s.seqUltimoDocEmitido = last.ToString(CultureInfo.InvariantCulture);
        s.justificacao = V(r, "justificacao");
        s.dataEstado = DateTime.Now;
        return ("2003", "Série finalizada com sucesso.", new[] { s });
    }

    Serie Find(XElement r, string nif) => _series.FirstOrDefault(s => s.nifComunicou == nif && s.serie == V(r, "serie")
        && s.classeDoc == V(r, "classeDoc") && s.tipoDoc == V(r, "tipoDoc") && s.codValidacaoSerie == V(r, "codValidacaoSerie"));

    static (string, string, IEnumerable<Serie>) Refuse(string code, string message) => (code, message, null);

    static DateTime? Date(string text) =>
        DateTime.TryParseExact(text, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime d) ? d : (DateTime?)null;

    static XElement ToXml(Serie s) => new XElement("infoSerie",
        new XElement("serie", s.serie), new XElement("tipoSerie", s.tipoSerie), new XElement("classeDoc", s.classeDoc),
        new XElement("tipoDoc", s.tipoDoc), new XElement("numInicialSeq", s.numInicialSeq),
        new XElement("dataInicioPrevUtiliz", s.dataInicioPrevUtiliz.ToString("yyyy-MM-dd")),
        s.seqUltimoDocEmitido == null ? null : new XElement("seqUltimoDocEmitido", s.seqUltimoDocEmitido),
        new XElement("meioProcessamento", s.meioProcessamento), new XElement("numCertSWFatur", s.numCertSWFatur),
        new XElement("codValidacaoSerie", s.codValidacaoSerie), new XElement("dataRegisto", s.dataRegisto.ToString("yyyy-MM-dd")),
        new XElement("estado", s.estado),
        s.motivoEstado == null ? null : new XElement("motivoEstado", s.motivoEstado),
        s.justificacao == null ? null : new XElement("justificacao", s.justificacao),
        new XElement("dataEstado", s.dataEstado.ToString("yyyy-MM-ddTHH:mm:ss")), new XElement("nifComunicou", s.nifComunicou));
}
