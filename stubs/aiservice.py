#!/usr/bin/env python3
# Stands in for the AI service that frmAIQuery asks (an OpenAI-style chat completion service):
# a plain HTTP server on 127.0.0.1, port $VALDAVIA_AI_PORT (8089), answering
# POST /v1/chat/completions in the chat-completion shape. The answer is built only from the
# request it got (the last user message and the key it was sent with); it knows nothing else.
# Started by stubs/aiservice.sh.
import json, os, sys, time
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer


class ChatCompletions(BaseHTTPRequestHandler):
    def send_json(self, status, body):
        data = json.dumps(body).encode("utf-8")
        self.send_response(status)
        self.send_header("Content-Type", "application/json")
        self.send_header("Content-Length", str(len(data)))
        self.end_headers()
        self.wfile.write(data)

    def do_POST(self):
        if self.path.rstrip("/") != "/v1/chat/completions":
            return self.send_json(404, {"error": {"message": "Unknown path " + self.path}})
        if not self.headers.get("Authorization", "").startswith("Bearer ") or \
                self.headers.get("Authorization", "")[7:].strip() == "":
            return self.send_json(401, {"error": {"message": "No API key was given."}})
        try:
            length = int(self.headers.get("Content-Length", "0"))
            request = json.loads(self.rfile.read(length).decode("utf-8"))
            users = [m.get("content", "") for m in request.get("messages", []) if m.get("role") == "user"]
        except (ValueError, AttributeError):
            return self.send_json(400, {"error": {"message": "The request is not chat-completion JSON."}})
        if not users:
            return self.send_json(400, {"error": {"message": "The request has no user message."}})
        question = str(users[-1]).strip()
        # The subject is the first quoted text of the question, or the question itself.
        parts = question.split('"')
        subject = parts[1] if len(parts) > 2 and parts[1] else question
        answer = "You asked about: " + subject + "\n\nYour question was: " + question
        self.send_json(200, {
            "id": "chatcmpl-stand-in-%d" % int(time.time() * 1000),
            "object": "chat.completion",
            "created": int(time.time()),
            "model": request.get("model", ""),
            "choices": [{"index": 0, "finish_reason": "stop",
                         "message": {"role": "assistant", "content": answer}}],
            "usage": {"prompt_tokens": len(question.split()), "completion_tokens": len(answer.split()),
                      "total_tokens": len(question.split()) + len(answer.split())},
        })

    def log_message(self, fmt, *args):
        sys.stderr.write("%s %s\n" % (self.log_date_time_string(), fmt % args))


if __name__ == "__main__":
    port = int(os.environ.get("VALDAVIA_AI_PORT", "8089"))
    ThreadingHTTPServer(("127.0.0.1", port), ChatCompletions).serve_forever()
