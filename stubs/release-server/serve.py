#!/usr/bin/env python3
"""Stand-in for GitHub's API and release downloads and for Hugging Face, which cannot be reached here.

Serves over HTTPS on 127.0.0.1:443 the latest release of ggml-org/whisper.cpp (zips of the stand-in
whisper-cli.exe: a CPU and a cuBLAS build) and of BtbN/FFmpeg-Builds (a zip of the stand-in ffmpeg.exe),
and a stand-in ggml-medium.bin at the address that the program names. While it runs it points those
hosts at this machine in /etc/hosts and trusts its own certificate authority (which also feeds Mono's
store); it undoes both when stopped with Ctrl+C or SIGTERM. Run as root, after a Release build
(./start.sh builds one):  python3 stubs/release-server/serve.py
"""
import http.server, io, json, os, signal, ssl, subprocess, sys, tempfile, zipfile

ROOT = os.path.dirname(os.path.dirname(os.path.abspath(__file__)))
HOSTS = ["api.github.com", "github.com", "huggingface.co"]
MARK = "# release-server stand-in"
CA_FILE = "/usr/local/share/ca-certificates/release-server-stand-in.crt"


def stand_in(name):
    for config in ("Release", "Debug"):
        path = os.path.join(ROOT, os.path.splitext(name)[0], "bin", config, "net48", name)
        if os.path.exists(path):
            return open(path, "rb").read()
    sys.exit(f"{name} is not built: run ./start.sh or dotnet build first")


def zipped(entry, data):
    buffer = io.BytesIO()
    with zipfile.ZipFile(buffer, "w") as archive:
        archive.writestr(entry, data)
    return buffer.getvalue()


def release(owner, repo, tag, assets):
    """The API's answer for the latest release, and the download path of each asset."""
    urls = {f"/{owner}/{repo}/releases/download/{tag}/{name}": data for name, data in assets.items()}
    answer = {"tag_name": tag, "name": tag, "published_at": "2026-12-01T00:00:00Z",
              "assets": [{"name": path.rsplit("/", 1)[1], "browser_download_url": "https://github.com" + path} for path in urls]}
    return {f"/repos/{owner}/{repo}/releases/latest": json.dumps(answer).encode(), **urls}


def certificates(folder):
    def run(*args):
        subprocess.run(["openssl", *args], cwd=folder, check=True, capture_output=True)
    run("req", "-x509", "-newkey", "rsa:2048", "-nodes", "-days", "2", "-subj", "/CN=release-server stand-in CA",
        "-keyout", "ca.key", "-out", "ca.crt")
    run("req", "-newkey", "rsa:2048", "-nodes", "-subj", "/CN=" + HOSTS[0], "-keyout", "server.key", "-out", "server.csr")
    with open(os.path.join(folder, "san.ext"), "w") as ext:
        ext.write("subjectAltName=" + ",".join("DNS:" + h for h in HOSTS) + "\n")
    run("x509", "-req", "-in", "server.csr", "-CA", "ca.crt", "-CAkey", "ca.key", "-CAcreateserial", "-days", "2",
        "-extfile", "san.ext", "-out", "server.crt")


def point_hosts_here(on):
    with open("/etc/hosts") as hosts:
        lines = [line for line in hosts.read().splitlines() if not line.endswith(MARK)]
    if on:
        lines += [f"127.0.0.1 {host} {MARK}" for host in HOSTS]
    with open("/etc/hosts", "w") as hosts:
        hosts.write("\n".join(lines) + "\n")


def trust(ca):
    if ca:
        with open(CA_FILE, "wb") as target:
            target.write(open(ca, "rb").read())
    elif os.path.exists(CA_FILE):
        os.remove(CA_FILE)
    subprocess.run(["update-ca-certificates"], check=True, capture_output=True)


def main():
    whisper = stand_in("whisper-cli.exe")
    files = {
        **release("ggml-org", "whisper.cpp", "v1.8.0", {
            "whisper-bin-x64.zip": zipped("Release/whisper-cli.exe", whisper),
            "whisper-cublas-12.4.0-bin-x64.zip": zipped("Release/whisper-cli.exe", whisper)}),
        **release("BtbN", "FFmpeg-Builds", "latest", {
            "ffmpeg-master-latest-win64-gpl.zip": zipped("ffmpeg-master-latest-win64-gpl/bin/ffmpeg.exe", stand_in("ffmpeg.exe"))}),
        "/ggerganov/whisper.cpp/resolve/main/ggml-medium.bin": b"stand-in model: whisper-cli here reads no weights\n" * 20000,
    }

    class Handler(http.server.BaseHTTPRequestHandler):
        def do_GET(self):
            body = files.get(self.path.split("?")[0])
            self.send_response(200 if body is not None else 404)
            self.send_header("Content-Length", str(len(body or b"")))
            self.end_headers()
            self.wfile.write(body or b"")

    folder = tempfile.mkdtemp()
    certificates(folder)
    context = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)
    context.load_cert_chain(os.path.join(folder, "server.crt"), os.path.join(folder, "server.key"))
    server = http.server.ThreadingHTTPServer(("127.0.0.1", 443), Handler)
    server.socket = context.wrap_socket(server.socket, server_side=True)
    signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
    try:
        point_hosts_here(True)
        trust(os.path.join(folder, "ca.crt"))
        print("serving " + ", ".join(HOSTS) + " on 127.0.0.1:443; Ctrl+C stops", flush=True)
        server.serve_forever()
    except KeyboardInterrupt:
        pass
    finally:
        point_hosts_here(False)
        trust(None)
        print("stopped; /etc/hosts and the trusted certificates are as before", flush=True)


if __name__ == "__main__":
    main()
