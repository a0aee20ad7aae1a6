// Stand-in for the tax authority's transport-document web service (documentosTransporte, SOAP bare,
// namespace https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/): takes an
// envioDocumentoTransporteRequestElem (StockMovement) and answers envioDocumentoTransporteResponseElem with
// ResponseStatus (ReturnCode 0 accepted, negative refused), DocumentNumber, ATCUD and, for an accepted guide,
// a new ATDocCodeID. A document number is accepted once per tax number.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

class TransportService
{
    static readonly XNamespace Ns = "https://servicos.portaldasfinancas.gov.pt/sgdtws/documentosTransporte/";

    /// <summary>ATDocCodeID of each accepted guide, by tax number and document number.</summary>
    readonly Dictionary<string, string> _codes = new Dictionary<string, string>();

    public XElement Handle(XElement request, string nif)
    {
        if (request.Name != Ns + "envioDocumentoTransporteRequestElem")
            throw new InvalidOperationException("Operação desconhecida: " + request.Name.LocalName);
        string V(string name) => Program.Value(request, name);
        string docNumber = V("DocumentNumber"), atcud = V("ATCUD");

        string error = null;
        if (V("TaxRegistrationNumber") != nif) error = "O NIF do documento não corresponde ao do utilizador autenticado.";
        else if (string.IsNullOrEmpty(docNumber)) error = "O campo DocumentNumber é obrigatório.";
        else if (!new[] { "GR", "GT", "GA", "GC", "GD" }.Contains(V("MovementType"))) error = "O campo MovementType é inválido.";
        else if (!new[] { "N", "T", "A", "F", "R" }.Contains(V("MovementStatus"))) error = "O campo MovementStatus é inválido.";
        else if (!DateTime.TryParse(V("MovementStartTime"), CultureInfo.InvariantCulture, DateTimeStyles.None, out _))
            error = "O campo MovementStartTime é obrigatório.";
        else if (!request.Elements("Line").Any()) error = "O documento tem de ter pelo menos uma linha.";

        string key = nif + "|" + docNumber, code = null, returnCode;
        if (error != null) returnCode = "-1";
        else if (_codes.ContainsKey(key)) { returnCode = "-2"; error = "O documento " + docNumber + " já foi comunicado."; }
        else
        {
            do code = Program.NewCode(10); while (_codes.ContainsValue(code));
            _codes[key] = code;
            returnCode = "0";
        }
        return new XElement(Ns + "envioDocumentoTransporteResponseElem", new XAttribute(XNamespace.Xmlns + "ns2", Ns.NamespaceName),
            new XElement("ResponseStatus", new XElement("ReturnCode", returnCode),
                new XElement("ReturnMessage", error ?? "Documento registado com sucesso.")),
            new XElement("DocumentNumber", docNumber), atcud == null ? null : new XElement("ATCUD", atcud),
            code == null ? null : new XElement("ATDocCodeID", code));
    }
}
