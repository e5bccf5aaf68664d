# Stand-in for the Graph API: python3 stubs/graph.py stubs/graph.json PORT
import json, sys
from http.server import BaseHTTPRequestHandler, HTTPServer

graph = json.load(open(sys.argv[1]))
users = graph['users']
posts = [{kind: {'data': [users[id] if kind == 'likes' else {'from': users[id]} for id in ids]} for kind, ids in post.items()}
         for post in graph['posts']]


class Graph(BaseHTTPRequestHandler):
    def do_GET(self):
        found = self.path == '/%(page)s/posts?access_token=%(token)s' % graph
        self.send_response(200 if found else 400)
        self.end_headers()
        body = {'data': posts} if found else {'error': {'message': 'Unknown page or wrong token'}}
        self.wfile.write(json.dumps(body).encode())


HTTPServer(('127.0.0.1', int(sys.argv[2])), Graph).serve_forever()
