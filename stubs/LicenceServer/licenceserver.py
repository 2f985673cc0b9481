#!/usr/bin/env python3
"""Stand-in for the maker's licence server, on 127.0.0.1. It always refuses.

It speaks the contract of 003's LicServiceRef (ILizenzService) the way its generated WCF client
sends it: basicHttpBinding, SOAP 1.1 over plain HTTP, the operation named by the SOAPAction header
http://tempuri.org/ILizenzService/<operation>, replies in the DataContract namespace
http://schemas.datacontract.org/2004/07/LizenzService.

- getLicense        grants nothing: Retcode "Error", no licence data.
- checkForUpdates   never offers an update: Retcode "Ok", no URLs.
- deactivateLicense fails: Retcode false.
- every other operation gets a SOAP fault (ActionNotSupported).

Each request is printed as one line. Usage: licenceserver.py [--port N] (or LICENCESERVER_PORT;
0 takes a free port). The first line printed names the address of the endpoint.
"""
import argparse
import os
import xml.etree.ElementTree as ET
from http.server import HTTPServer, BaseHTTPRequestHandler
from xml.sax.saxutils import escape

SOAP = "http://schemas.xmlsoap.org/soap/envelope/"
TEMPURI = "http://tempuri.org/"
ACTION = TEMPURI + "ILizenzService/"
DC = "http://schemas.datacontract.org/2004/07/LizenzService"
XSI = "http://www.w3.org/2001/XMLSchema-instance"


def members(values):
    """Data members in the order the DataContractSerializer reads them (alphabetical)."""
    out = []
    for name in sorted(values):
        value = values[name]
        if value is None:
            out.append('<a:%s i:nil="true"/>' % name)
        else:
            out.append("<a:%s>%s</a:%s>" % (name, escape(value), name))
    return "".join(out)


def get_license(args):
    return {"Applicationtype": None, "City": None, "Company": None, "Licencecode": None,
            "Licencetype": None, "Scanner": None, "Retcode": "Error",
            "Message": "Keine Lizenz vergeben (Seriennummer '%s')." % args.get("Seriennummer", "")}


def check_for_updates(args):
    return {"Retcode": "Ok", "SetupUrl": None, "UpdateUrl": None,
            "Message": "Keine neuere Version als %s." % args.get("Version", "")}


def deactivate_license(args):
    return {"Retcode": "false",
            "Message": "Lizenz '%s' nicht deaktiviert." % args.get("Seriennummer", "")}


OPERATIONS = {"getLicense": get_license, "checkForUpdates": check_for_updates,
              "deactivateLicense": deactivate_license}


class Handler(BaseHTTPRequestHandler):
    def reply(self, status, body):
        data = ('<s:Envelope xmlns:s="%s"><s:Body>%s</s:Body></s:Envelope>' % (SOAP, body)).encode("utf-8")
        self.send_response(status)
        self.send_header("Content-Type", "text/xml; charset=utf-8")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def fault(self, action, text):
        self.reply(500, '<s:Fault><faultcode xmlns:a="http://schemas.microsoft.com/ws/2005/05/addressing/none">'
                        'a:ActionNotSupported</faultcode><faultstring xml:lang="de-DE">%s</faultstring></s:Fault>'
                   % escape(text))
        print("refused %s" % action, flush=True)

    def do_POST(self):
        body = self.rfile.read(int(self.headers.get("Content-Length", 0)))
        action = self.headers.get("SOAPAction", "").strip('"')
        operation = action[len(ACTION):] if action.startswith(ACTION) else action
        if operation not in OPERATIONS:
            return self.fault(action, "Die Aktion '%s' wird nicht unterstützt." % action)
        try:
            request = ET.fromstring(body).find("{%s}Body/{%s}%s" % (SOAP, TEMPURI, operation))
        except ET.ParseError:
            request = None
        if request is None:
            return self.fault(action, "Die Anfrage enthält kein Element '%s'." % operation)
        args = {child.tag.split("}")[-1]: child.text or "" for child in request}
        print("%s %s" % (operation, args), flush=True)
        self.reply(200, '<%sResponse xmlns="%s"><%sResult xmlns:a="%s" xmlns:i="%s">%s</%sResult></%sResponse>'
                   % (operation, TEMPURI, operation, DC, XSI, members(OPERATIONS[operation](args)),
                      operation, operation))

    def do_GET(self):
        self.fault("GET " + self.path, "Nur SOAP-Anfragen per POST.")

    def log_message(self, *args):
        pass


def main():
    p = argparse.ArgumentParser()
    p.add_argument("--port", type=int, default=int(os.environ.get("LICENCESERVER_PORT", "8731")))
    a = p.parse_args()
    server = HTTPServer(("127.0.0.1", a.port), Handler)
    print("LicenceServer listening on http://127.0.0.1:%d/LizenzService.svc" % server.server_address[1], flush=True)
    server.serve_forever()


if __name__ == "__main__":
    main()
