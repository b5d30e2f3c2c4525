# Road-address search stand-in (stubs/RoadAddress): answers the getNewAddressListAreaCdSearchAll request that
# UINewPostvb (Milaria.Common.PostCode) sends to the postal open API, from the address list in addresses.tsv. Rows whose road or lot
# address holds srchwrd are paged by countPerPage/CurrentPage and sent back as the XML the dialog reads:
# NewAddressListResponse/cmmMsgHeader/totalPage and newAddressListAreaCdSearchAll rows (zip, road, lot address).
#   server.py HOST PORT
import csv
import os
import sys
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer
from urllib.parse import parse_qs, urlsplit
from xml.sax.saxutils import escape

DATA = os.path.join(os.path.dirname(os.path.abspath(__file__)), 'addresses.tsv')


def search(word, per_page, page):
    with open(DATA, encoding='utf-8', newline='') as f:
        rows = [r for r in csv.DictReader(f, delimiter='\t') if word in r['lnmAdres'] or word in r['rnAdres']]
    total_page = (len(rows) + per_page - 1) // per_page
    shown = rows[(page - 1) * per_page:page * per_page]
    out = ['<?xml version="1.0" encoding="UTF-8"?>', '<NewAddressListResponse>',
           '<cmmMsgHeader><totalCount>%d</totalCount><countPerPage>%d</countPerPage>'
           '<totalPage>%d</totalPage><currentPage>%d</currentPage></cmmMsgHeader>' % (len(rows), per_page, total_page, page)]
    for r in shown:
        out.append('<newAddressListAreaCdSearchAll>%s</newAddressListAreaCdSearchAll>'
                   % ''.join('<%s>%s</%s>' % (k, escape(r[k]), k) for k in ('zipNo', 'lnmAdres', 'rnAdres')))
    out.append('</NewAddressListResponse>')
    return '\n'.join(out)


class Handler(BaseHTTPRequestHandler):
    def do_GET(self):
        url = urlsplit(self.path)
        if not url.path.endswith('/getNewAddressListAreaCdSearchAll'):
            self.send_error(404)
            return
        q = parse_qs(url.query, encoding='utf-8')
        try:
            per_page = max(1, int(q.get('countPerPage', ['10'])[0]))
            page = max(1, int(q.get('CurrentPage', ['1'])[0]))
        except ValueError:
            self.send_error(400, 'countPerPage and CurrentPage must be numbers')
            return
        body = search(q.get('srchwrd', [''])[0].strip(), per_page, page).encode('utf-8')
        self.send_response(200)
        self.send_header('Content-Type', 'text/xml; charset=UTF-8')
        self.send_header('Content-Length', str(len(body)))
        self.end_headers()
        self.wfile.write(body)


if __name__ == '__main__':
    ThreadingHTTPServer((sys.argv[1], int(sys.argv[2])), Handler).serve_forever()
